' Loads, shows and saves one capture's learner counts in a spreadsheet grid with two blocks: rows
' 6 to 21 with four level/gender column pairs in columns 2 to 9, and rows 27 to 32 with three
' pairs in columns 2 to 7. On load the form reads both blocks from their tables, keyed by the
' global capture code, EMIS number and year. It then greys and locks the column pairs whose level
' has no enrolment totals. Saving deletes and re-inserts each table's rows for that key inside its
' own transaction, and the second block is saved only if the first committed. Typing in the grid
' turns the Save button yellow, and every navigation button passes that button to CheckSaveButton
' before the form is disposed.
Option Strict Off
Option Explicit On

Public Class frmLearner9_1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by GetLearningProgramme and GetFETProgrammes, which each replace it with a new
    ''' recordset; GetColumns declares its own local recordset instead.
    ''' </summary>
    Private rs As ADODB.Recordset
    ''' <summary>
    ''' Indexed by LevelCD (0 to 9); GetColumns sets an entry to 1 when that level has enrolment
    ''' rows, and an entry left at 0 means the matching grid columns get locked. A LevelCD above 9
    ''' would throw when indexing.
    ''' </summary>
    Dim vtotal(9) As Short
    Private Sub frmLearner9_1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form on the working area of the primary screen.
        Left = CInt((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2)
        Top = CInt((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)
        Me.Text = gYear.ToString() & " LANMERO Annual Survey" & "[LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        ' Rows 1 and 2 hold header text for printing; they are hidden at the end of Load and shown
        ' only while cmdPrintPage_Click prints.
        gridLearningProgramme.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridLearningProgramme.SetText(1, 2, "Learner Information")
        ' The connection must be open before the reads. GetColumns runs after both loads, so its
        ' locking also covers cells that already hold saved values.
        OpenCon()
        GetLearningProgramme()
        GetFETProgrammes()
        GetColumns()
        gridLearningProgramme.Row = 1
        gridLearningProgramme.RowHidden = True
        gridLearningProgramme.Row = 2
        gridLearningProgramme.RowHidden = True
        gridLearningProgramme.Height = 518

    End Sub
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' When CheckSaveButton returns False the form stays open and nothing is discarded.
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Dispose()
        Else
            Exit Sub
        End If
    End Sub
    Private Sub SaveFETProgrammes()
        ' Saves Learning provision
        Dim programmeCD As Short
        Dim colnum As Short
        Dim rownum As Short
        Dim gendercd As Short
        Dim value As Object
        Dim Levelcd As Short
        Try
            cn.BeginTrans()
            ' Deleting every row for this key first makes a save replace the previous data rather
            ' than add to it; a cell left empty therefore ends with no row at all.
            cn.Execute("Delete from tbl_Learner_FETPRogrammes where CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear)
            ' Rows 27 to 32 map to ProgrammeCD 1 to 6.
            rownum = 27
            Do While rownum <= 32
                programmeCD = rownum - 26
                colnum = 2
                Do While colnum <= 7
                    value = Nothing
                    ' Each column pair is one level, with the left column GenderCD 1 and the right
                    ' GenderCD 2. For example, row 29, column 5 is saved as ProgrammeCD 3, LevelCD
                    ' 6, GenderCD 2.
                    Select Case colnum
                        Case 2, 3
                            Levelcd = 5
                        Case 4, 5
                            Levelcd = 6
                        Case 6, 7
                            Levelcd = 7
                    End Select
                    Select Case colnum
                        Case 2, 4, 6
                            gendercd = 1
                        Case 3, 5, 7
                            gendercd = 2
                    End Select
                    ' Only cells for which GetText returns a value get a row. A value that CDbl
                    ' cannot convert throws, and the whole save for this table is rolled back.
                    gridLearningProgramme.GetText(colnum, rownum, value)
                    If Not value Is Nothing Then
                        cn.Execute("INSERT INTO tbl_Learner_FETPRogrammes(NatEMIS,CaptureCD,ProvinceCD,ProgrammeCD,LevelCD,GenderCD,Quantity,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & programmeCD & "," & Levelcd & "," & gendercd & "," & CDbl(value) & "," & gYear & ")")
                    End If
                    colnum = colnum + 1
                Loop
                rownum = rownum + 1
            Loop
            cn.CommitTrans()
            ' The Save button turns yellow on any key in the grid; it is reset only here, after
            ' both save routines have run from cmdSave_Click without error.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveLogData(g_user, g_usercode, "tbl_Learner_FETPRogrammes", gEmisnumber, Now)
        Catch ex As Exception
            ' The rollback also undoes the delete, so the previously stored rows survive and the
            ' Save button stays yellow.
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo9", Err.Description, "Save Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    Private Sub GetFETProgrammes()
        Dim rownum As Short
        Dim levelOffset As Short
        Dim colnum As Short
        Dim levelcd As Short
        Try
            rs = New ADODB.Recordset
            ' Loads every stored row for the current capture, EMIS number and year; with no rows
            ' the grid block is left as designed.
            rs.Open("SELECT * from tbl_Learner_FETPRogrammes where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear, cn)
            Do While rs.EOF = False
                ' The reverse of the save mapping, e.g. ProgrammeCD 1 goes to row 27.
                rownum = Val(rs.Fields("programmeCD").Value) + 26
                levelcd = rs.Fields("LevelCD").Value
                ' The level's offset plus the stored GenderCD gives the column, e.g. LevelCD 6
                ' and GenderCD 1 give 3 + 1 = column 4.
                Select Case levelcd
                    Case 5
                        levelOffset = 1
                    Case 6
                        levelOffset = 3
                    Case 7
                        levelOffset = 5
                End Select
                colnum = CShort(rs.Fields("Gendercd").Value + levelOffset)
                gridLearningProgramme.SetText(colnum, rownum, rs.Fields("quantity").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmlearnerInfo9", Err.Description, "get Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            ' Navigation goes forward to frmLearnerInfo10 only after CheckSaveButton agrees; this
            ' form is then disposed.
            Call frmLearnerInfo10.Show()
            Me.Dispose()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            ' Goes back to frmLearnerInfo9, under the same CheckSaveButton condition as the other
            ' navigation buttons.
            Call frmLearnerInfo9.Show()
            Me.Dispose()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim reply As DialogResult
        Try
            ' The PrintDocument only feeds the print dialog; the grid's own PrintSheet produces
            ' the output.
            Dim PrintDocument1 As New System.Drawing.Printing.PrintDocument
            Dim Dlg As New PrintDialog
            Dlg.Document = PrintDocument1
            If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The header rows are shown just for the print so the page carries the EMIS number
                ' and title, then hidden again to restore the on-screen layout.
                gridLearningProgramme.Row = 1
                gridLearningProgramme.RowHidden = False
                gridLearningProgramme.Row = 2
                gridLearningProgramme.RowHidden = False
                gridLearningProgramme.PrintSheet()
                gridLearningProgramme.Row = 1
                gridLearningProgramme.RowHidden = True
                gridLearningProgramme.Row = 2
                gridLearningProgramme.RowHidden = True
            ElseIf reply = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearner9_1", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' SaveLearningProgramme returns False after its own rollback, and then the second block is
        ' not saved. Because only SaveFETProgrammes resets the Save button's colour, the button
        ' stays yellow after such a failure.
        If Not SaveLearningProgramme() Then Exit Sub
        SaveFETProgrammes()
    End Sub

    Private Sub GetColumns()
        Dim colnum As Short
        Dim rownum As Short
        rownum = 0
        Dim rs As New ADODB.Recordset
        ' Sums enrolled Quantity per LevelCD for this key. Only whether a level has any row is
        ' used below, not the total itself.
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        ' With no enrolment rows the form still shows the grid, but saving is disabled for this
        ' session of the form.
        If rs.EOF Then
            UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
            Me.cmdSave.Enabled = False
        End If
        Do While Not rs.EOF
            vtotal(rs.Fields("levelCD").Value) = 1
            rs.MoveNext()
        Loop
        rs.Close()
        'Controls the locking of unwanted columns
        For rownum = 6 To 21
            For colnum = 1 To 4
                If vtotal(colnum) = 0 Then
                    With gridLearningProgramme
                        ' In block mode, BackColor and Lock apply to the whole range from Row/Col
                        ' to Row2/Col2, here two cells of one row; block mode is switched off
                        ' again so later single-cell settings are not affected.
                        .BlockMode = True
                        Select Case colnum
                            Case 1
                                .Row = rownum
                                .Col = 2
                                .Row2 = rownum
                                .Col2 = 3
                            Case 2
                                .Row = rownum
                                .Col = 4
                                .Row2 = rownum
                                .Col2 = 5
                            Case 3
                                .Row = rownum
                                .Col = 6
                                .Row2 = rownum
                                .Col2 = 7
                            Case 4
                                .Row = rownum
                                .Col = 8
                                .Row2 = rownum
                                .Col2 = 9
                        End Select
                        .BackColor = System.Drawing.SystemColors.Control
                        .Lock = True
                        .BlockMode = False
                    End With
                End If
            Next colnum
        Next rownum
        ' For rows 27 to 32, vtotal(5), vtotal(6) and vtotal(7) decide the column pairs (2,3),
        ' (4,5) and (6,7). These match the LevelCD 5, 6 and 7 used when this block is saved.
        For rownum = 27 To 32
            For colnum = 2 To 7
                If vtotal(colnum) = 0 Then
                    With gridLearningProgramme
                        .BlockMode = True
                        Select Case colnum
                            Case 5
                                .Row = rownum
                                .Col = 2
                                .Row2 = rownum
                                .Col2 = 3
                            Case 6
                                .Row = rownum
                                .Col = 4
                                .Row2 = rownum
                                .Col2 = 5
                            Case 7
                                .Row = rownum
                                .Col = 6
                                .Row2 = rownum
                                .Col2 = 7
                        End Select
                        .BackColor = System.Drawing.SystemColors.Control
                        .Lock = True
                        .BlockMode = False
                    End With
                End If
            Next colnum
        Next rownum
    End Sub

    ''' <summary>
    ''' Mirrors SaveFETProgrammes for rows 6 to 21 and columns 2 to 9 with LevelCD 1 to 4. For
    ''' example, row 8, column 9 becomes LearningProgrammeCD 3, LevelCD 4, GenderCD 2. It returns
    ''' True only after commit, so cmdSave_Click can stop before the second save.
    ''' </summary>
    Private Function SaveLearningProgramme() As Boolean
        ' Saves Learning provision
        Dim programmeCD As Short
        Dim colnum As Short
        Dim rownum As Short
        Dim gendercd As Short
        Dim value As Object
        Dim levelcd As Short
        Try
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_LearningProgramme where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear)
            rownum = 6
            Do While rownum <= 21
                programmeCD = rownum - 5
                colnum = 2
                Do While colnum <= 9
                    value = Nothing
                    Select Case colnum
                        Case 2, 3
                            levelcd = 1
                        Case 4, 5
                            levelcd = 2
                        Case 6, 7
                            levelcd = 3
                        Case 8, 9
                            levelcd = 4
                    End Select
                    Select Case colnum
                        Case 2, 4, 6, 8
                            gendercd = 1
                        Case 3, 5, 7, 9
                            gendercd = 2
                    End Select
                    gridLearningProgramme.GetText(colnum, rownum, value)
                    If Not value Is Nothing Then
                        cn.Execute("INSERT INTO tbl_Learner_LearningProgramme(NatEMIS,CaptureCD,ProvinceCD,LearningProgrammeCD,LevelCD,GenderCD,Quantity,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & programmeCD & "," & levelcd & "," & gendercd & "," & CDbl(value) & "," & gYear & ")")

                    End If
                    colnum = colnum + 1
                Loop
                rownum = rownum + 1
            Loop
            cn.CommitTrans()
            SaveLogData(g_user, g_usercode, "tbl_Learner_LearningProgramme", gEmisnumber, Now)
            Return True
        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo9_1", Err.Description, "Save Data Routine", Err.Number)
            Return False
        End Try
    End Function

    Private Sub GetLearningProgramme()
        Dim rownum As Short
        Dim levelOffset As Short
        Dim colnum As Short
        Dim levelcd As Short
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * from tbl_Learner_LearningProgramme where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear, cn)
            Do While rs.EOF = False
                ' Reverses the save mapping. LearningProgrammeCD 1 goes to row 6, and the column
                ' is GenderCD plus the level offset; for example, LevelCD 4 with GenderCD 2 gives
                ' 7 + 2 = column 9.
                rownum = Val(rs.Fields("learningProgrammeCD").Value) + 5
                levelcd = rs.Fields("LevelCD").Value
                Select Case levelcd
                    Case 1
                        levelOffset = 1
                    Case 2
                        levelOffset = 3
                    Case 3
                        levelOffset = 5
                    Case 4
                        levelOffset = 7
                End Select
                colnum = CShort(rs.Fields("Gendercd").Value + levelOffset)
                gridLearningProgramme.SetText(colnum, rownum, rs.Fields("quantity").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo9_1", Err.Description, "Get Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Any key typed in the grid marks the page as unsaved; SaveFETProgrammes sets the colour back
    ''' after a successful save.
    ''' </summary>
    Private Sub gridLearningProgramme_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridLearningProgramme.KeyPressEvent
        With cmdSave
            .BackColor = System.Drawing.Color.Yellow
        End With
    End Sub


    Private Sub gridLearningProgramme_Advance(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_AdvanceEvent) Handles gridLearningProgramme.Advance

    End Sub
End Class
