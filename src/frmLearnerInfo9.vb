' Shows and saves learner counts by learning language, level and gender for the current capture,
' school and year, using a spread grid. On load the shared connection is opened, stored counts are
' placed in the grid, and level columns with no enrolment totals are locked. Typing in the grid
' turns the save button yellow. Saving deletes and rewrites the stored rows, then restores the
' button colour. Navigation goes through CheckSaveButton before another form is shown and this one
' is disposed, and the connection is closed when the form closes.
Option Strict Off
Option Explicit On
Imports ADODB

Friend Class frmLearnerInfo9
	Inherits System.Windows.Forms.Form
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Flags indexed by LevelCD, where only 1 to 4 are used. GetColumns sets an entry to 1 when the
    ''' level has enrolment rows and locks the level's columns while the entry is 0. Because the
    ''' array lives on the form, it is cleared only in FormClosed.
    ''' </summary>
    Dim vtotal(9) As Short

    Private Sub frmLearnerInfo9_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Text = gYear.ToString & " LANMERO Annual Survey[LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"


        ' The connection must be open before the two loading routines below, since both query
        ' through cn.
        OpenCon()

        Call GetLearningLanguage()

        gridLearningProgramme.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridLearningProgramme.SetText(1, 2, "Learner Information")
        ' Stored counts are loaded before columns are locked, so values already saved for a level
        ' without enrolment totals still show, greyed out.
        Call GetColumns()

        ' Rows 1 and 2 carry the EMIS number and title just written. They stay hidden on screen
        ' and are shown only while printing.
        gridLearningProgramme.Row = 1
        gridLearningProgramme.RowHidden = True
        gridLearningProgramme.Row = 2
        gridLearningProgramme.RowHidden = True

        gridLearningProgramme.Height = 432
        Call SuppressZero(gridLearningProgramme, 17, 13, 4, 2)
    End Sub

    Private Sub frmLearnerInfo9_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Short
        ' Only entries 1 to 4 are reset, the same range GetColumns reads, so the next opening of
        ' the form starts with every level unmarked.
        For i = 1 To 4
            vtotal(i) = 0
        Next i
        Call CloseCon()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveLearningLanguage()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Each navigation button acts only when CheckSaveButton returns True. Otherwise the form
        ' stays open with its edits.
        If CheckSaveButton(cmdSave, Me) = True Then
            frmLearner9_1.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmSNELearners2.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim Result As DialogResult

        Try
            Dim doc As New Drawing.Printing.PrintDocument
            Dim pdi As New System.Windows.Forms.PrintDialog

            pdi.Document = doc


            If pdi.ShowDialog = DialogResult.OK Then

                ' The header rows are unhidden just for PrintSheet, so the printout carries the
                ' EMIS number and title. They are hidden again afterwards.
                gridLearningProgramme.Row = 1
                gridLearningProgramme.RowHidden = False

                gridLearningProgramme.Row = 2
                gridLearningProgramme.RowHidden = False

                gridLearningProgramme.PrintSheet()

                gridLearningProgramme.Row = 1
                gridLearningProgramme.RowHidden = True
                gridLearningProgramme.Row = 2
                gridLearningProgramme.RowHidden = True

                Exit Sub


            ElseIf Result = DialogResult.Cancel Then
                Exit Sub
            End If


        Catch ex As Exception

            ErrorMessage("frmLearnerInfo9", Err.Description, "Print Routine", Err.Number)

        End Try
    End Sub

    ''' <summary>
    ''' Renders GroupBox2 into a bitmap of its own size and draws it at the top-left corner of the
    ''' page margins.
    ''' </summary>
    Private Sub Doc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim img As Bitmap

        Dim posx As Single
        Dim posy As Single

        posx = e.MarginBounds.Left
        posy = e.MarginBounds.Top

        img = New Bitmap(Me.GroupBox2.Width, Me.GroupBox2.Height)

        Me.GroupBox2.DrawToBitmap(img, New Rectangle(0, 0, Me.GroupBox2.Width, Me.GroupBox2.Height))

        e.Graphics.DrawImage(img, posx, posy)

    End Sub

    Private Sub SaveLearningLanguage()

        Dim row, col As Short
        Dim LearningLanguageCD, LevelCD, GenderCD As Short
        Dim varQuantity As Object


        Try
            ' Every stored row for this capture, school and year is removed, and only non-blank
            ' cells are written back. A cell cleared on screen therefore disappears from the
            ' table. Both run in one transaction, so a failed save keeps the stored rows.
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_LearningLanguage where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear & "")

            ' This mirrors GetLearningLanguage. Columns 2 to 9 are the level and gender positions,
            ' the same span GetColumns locks. The language code is the row minus 5.
            For row = 6 To 27
                ' For example, row 6 gives language 1 and row 27 gives language 22.
                LearningLanguageCD = row - 5
                For col = 2 To 9
                    ' The value is reset so that a blank cell cannot carry over the previous
                    ' cell's quantity into the insert below.
                    varQuantity = Nothing

                    ' Each pair of columns is one level, and within a pair the left column is
                    ' gender 1 and the right column is gender 2. For example, column 5 gives
                    ' LevelCD 2 and GenderCD 2, and column 8 gives LevelCD 4 and GenderCD 1.
                    Select Case col
                        Case 2, 3
                            LevelCD = 1
                        Case 4, 5
                            LevelCD = 2
                        Case 6, 7
                            LevelCD = 3
                        Case 8, 9
                            LevelCD = 4
                    End Select

                    Select Case col
                        Case 2, 4, 6, 8
                            GenderCD = 1
                        Case 3, 5, 7, 9
                            GenderCD = 2
                    End Select

                    gridLearningProgramme.GetText(col, row, varQuantity)

                    ' Blank cells are skipped. Non-numeric text makes CDbl throw, which ends the
                    ' save at that cell and undoes it.
                    If Not varQuantity Is Nothing Then
                        cn.Execute("INSERT INTO tbl_Learner_LearningLanguage(" & _
                        "NatEMIS,CaptureCD,ProvinceCD,LearninglanguageCD,LevelCD,GenderCD,Quantity,DataYear" & _
                            ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LearningLanguageCD & "," & LevelCD & "," & GenderCD & "," & CDbl(varQuantity) & "," & gYear & ")")
                    End If
                Next col
            Next row
            cn.CommitTrans()

            ' The log entry is written only after a successful commit. Resetting the colour undoes
            ' the yellow set by a key press in the grid.
            Call SaveLogData(g_user, g_usercode, "tbl_Learner_LearningLanguage", gEmisnumber, Now)
            cmdSave.BackColor = System.Drawing.SystemColors.Control
        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo9", Err.Description, "Save Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub GetLearningLanguage()

        Dim Row, Col, LevelCD, levelOffset As Short


        Try


            rs = New ADODB.Recordset
            rs.Open("SELECT * from tbl_Learner_LearningLanguage where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear & "", cn)

            Do While rs.EOF = False

                ' This is the inverse of the save mapping. The row is the language code plus 5,
                ' and the column is GenderCD plus 2×LevelCD−1. For example, level 3 with gender 2
                ' gives column 5+2=7, the column that SaveLearningLanguage reads back as level 3,
                ' gender 2.
                Row = Val(rs.Fields("learningLanguageCD").Value) + 5
                LevelCD = rs.Fields("LevelCD").Value

                ' A LevelCD outside 1 to 4 leaves levelOffset at its previous value, which is 0
                ' for the first record.
                Select Case LevelCD
                    Case 1
                        levelOffset = 1
                    Case 2
                        levelOffset = 3
                    Case 3
                        levelOffset = 5
                    Case 4
                        levelOffset = 7
                End Select

                Col = rs.Fields("Gendercd").Value + levelOffset

                gridLearningProgramme.SetText(Col, Row, rs.Fields("quantity"))
                rs.MoveNext()
            Loop
            rs.Close()

        Catch ex As Exception

            ErrorMessage("frmLearnerInfo9", Err.Description, "Get Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub GetColumns()
        Dim i As Short


        Dim rs As ADODB.Recordset = New ADODB.Recordset

        'this section will temporaliy hide empty columns so the user only sees the fields that are populated in question 2.3

        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", _
        cn)
        ' With no enrolment rows, saving is disabled. The loop below then marks nothing, so all
        ' four level blocks are locked.
        If rs.EOF = True Then
            UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
            cmdSave.Enabled = False
        End If


        Do While rs.EOF = False
            ' A level is marked as present when it has any grouped row, even when its summed total
            ' is zero.
            vtotal(rs.Fields("levelCD").Value) = 1
            rs.MoveNext()
        Loop
        rs.Close()


        For i = 1 To 4

            If vtotal(i) = 0 Then
                ' In block mode, the Col/Col2 and Row/Row2 range set below is the target of the
                ' BackColor and Lock assignments. Block mode is switched off again afterwards so
                ' later single-cell access is unaffected.
                gridLearningProgramme.BlockMode = True

                ' These are the same column pairs per level that SaveLearningLanguage and
                ' GetLearningLanguage use.
                Select Case i
                    Case 1
                        gridLearningProgramme.Col = 2
                        gridLearningProgramme.Col2 = 3
                    Case 2
                        gridLearningProgramme.Col = 4
                        gridLearningProgramme.Col2 = 5
                    Case 3
                        gridLearningProgramme.Col = 6
                        gridLearningProgramme.Col2 = 7
                    Case 4
                        gridLearningProgramme.Col = 8
                        gridLearningProgramme.Col2 = 9
                End Select
                ' The lock covers every row from 1 to MaxRows, including the hidden header rows.
                gridLearningProgramme.Row = 1
                gridLearningProgramme.Row2 = gridLearningProgramme.MaxRows

                gridLearningProgramme.BackColor = System.Drawing.SystemColors.Control
                gridLearningProgramme.Lock = True
                gridLearningProgramme.BlockMode = False

            End If
        Next i

    End Sub

    Private Sub gridLearningProgramme_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridLearningProgramme.KeyPressEvent
        ' Any key press in the grid flags unsaved changes. Only a successful save clears the flag.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub
End Class
