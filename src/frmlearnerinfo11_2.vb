' Shows, edits and saves one school's success counts (SuccessCD 2) in a spread grid, keyed by the
' global EMIS number, capture code and year. On load the form opens the shared connection, fills
' the grid from tbl_learner_Success, and then locks the level columns that have no enrolment
' totals in tbl_Learner_Enrolled. Grid rows 7 to 24 map to learning areas 1 to 18, and columns 2
' to 9 map to four levels, each split into two genders. A keypress turns Save yellow and saving
' turns it back, while the navigation buttons close the form only when CheckSaveButton returns
' True.
Option Strict Off
Option Explicit On

Imports ADODB
Public Class frmLearnerInfo11_2
    Inherits System.Windows.Forms.Form

    Dim rs As Recordset
    ''' <summary>
    ''' Holds one flag per level, in indexes 1 to 4, which GetColumns sets to 1 when that level has
    ''' enrolment rows; the other indexes are never written.
    ''' </summary>
    Dim vtotal(9) As Short

    Private Sub frmLearnerInfo11_2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form within the primary screen's working area.
        Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        ' Rows 1 and 2 carry a heading that stays hidden on screen and is shown only while the
        ' sheet prints.
        gridRepeating.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridRepeating.SetText(1, 2, "Learner Information")

        ' The connection must be open before GetRepeating and GetColumns run their queries on cn.
        OpenCon()
        GetRepeating()
        GetColumns()

        gridRepeating.Row = 1
        gridRepeating.RowHidden = True
        gridRepeating.Row = 2
        gridRepeating.RowHidden = True

        gridRepeating.Height = 401

    End Sub

    Private Sub frmLearnerInfo11_2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the level flags so that a later load rebuilds them from the database.
        For intA1 As Int16 = 1 To 4
            vtotal(intA1) = 0
        Next

        CloseCon()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        SaveRepeating()

    End Sub


    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        ' The form closes and the next form opens only when CheckSaveButton, given the Save button
        ' and this form, returns True.
        If CheckSaveButton(cmdSave, Me) = True Then
            ' Close raises FormClosed, which closes the connection before the next form opens one.
            Close()
            frmSelectEducator.Show()
        End If

    End Sub
    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            Close()
            frmLearnerInfo10.Show()
        End If

    End Sub

    Private Sub cmdMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            Close()
        End If

    End Sub
    Private Sub cmdPrintPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintPage.Click

        On Error GoTo ErrorHandler
        Dim f As DialogResult
        Dim printDoc As New System.Drawing.Printing.PrintDocument
        With New PrintDialog
            .Document = printDoc

            If .ShowDialog = DialogResult.OK Then
                ' The heading rows are unhidden just for PrintSheet and are hidden again right
                ' after it.
                gridRepeating.Row = 1
                gridRepeating.RowHidden = False
                gridRepeating.Row = 2
                gridRepeating.RowHidden = False

                gridRepeating.PrintSheet()
                gridRepeating.Row = 1
                gridRepeating.RowHidden = True
                gridRepeating.Row = 2
                gridRepeating.RowHidden = True
            ElseIf f = DialogResult.Cancel Then
                Exit Sub
            End If
        End With

        Exit Sub
ErrorHandler:
        ErrorMessage("frmLearnerInfo11_2", Err.Description, "Print Routine", Err.Number)
    End Sub

    Private Sub SaveRepeating()
        On Error GoTo ErrorHandler

        Dim I As Short
        Dim J As Short
        Dim K As Short
        Dim TL As Short
        Dim TM As Short
        Dim cellValue As Object

        ' Saving replaces rather than updates: every SuccessCD 2 row for this school, capture and
        ' year is deleted first, so a cell that was cleared ends up with no row at all.
        cn.Execute("Delete from tbl_learner_Success Where SuccessCD=2 and NatEMIS = " & gEmisnumber & " and CaptureCD =" & gcaptureCD & " and DataYear =" & gYear)

        ' K is the grid row and J the learning area; for example, row 7 gives area 1 and row 24
        ' gives area 18.
        For K = 7 To 24
            J = K - 6
            For I = 2 To 9
                cellValue = Nothing

                ' Columns pair up by level, with 2–3 as level 1 through 8–9 as level 4, and even
                ' columns give gender 1, odd columns gender 2; for example, column 5 gives level
                ' 2, gender 2.
                Select Case I
                    Case 2, 3
                        TL = 1
                    Case 4, 5
                        TL = 2
                    Case 6, 7
                        TL = 3
                    Case 8, 9
                        TL = 4
                End Select
                Select Case I
                    Case 2, 4, 6, 8
                        TM = 1
                    Case Else
                        TM = 2
                End Select

                gridRepeating.GetText(I, K, cellValue)

                ' Empty cells return Nothing and are skipped; text that CDbl cannot convert jumps
                ' to the handler after the delete, so later cells are not inserted.
                If Not cellValue Is Nothing Then
                    cn.Execute("INSERT INTO tbl_learner_Success(NatEMIS,CaptureCD,ProvinceCD,LearningAreaCD,LevelCd,GenderCD,SuccessCD,Quantity,DataYear)VALUES (" & gEmisnumber & ",'" & gcaptureCD & "'," & gProvCD & "," & J & "," & TL & "," & TM & ",2," & CDbl(cellValue) & "," & gYear & ")")
                End If
            Next

        Next


        ' Putting the default colour back marks the grid as saved, undoing the yellow set by a
        ' keypress.
        cmdSave.BackColor = System.Drawing.SystemColors.Control
        Call SaveLogData(g_user, g_usercode, "tbl_learner_Success", gEmisnumber, Now)

        Exit Sub
ErrorHandler:
        ErrorMessage("frmLearnerInfo11_2", Err.Description, "Save Data Routine", Err.Number)


    End Sub
    Private Sub GetRepeating()
        On Error GoTo ErrorHandler

        Dim i As Short
        Dim j As Short
        rs = New Recordset
        With rs

            .Open("SELECT * FROM tbl_learner_Success Where SuccessCD=2 and NatEMIS = " & gEmisnumber & " and CaptureCD =" & gcaptureCD & " and DataYear =" & gYear, cn)

            While Not .EOF

                ' Reverses the mapping in SaveRepeating; for example, area 3, level 4, gender 2
                ' lands in row 9, column 9.
                j = .Fields!learningAreaCD.Value + 6

                ' A level outside 1 to 4 leaves i unchanged, so that row writes into the previous
                ' record's column, or column 0 on the first record.
                Select Case .Fields!LevelCD.Value
                    Case 1
                        i = 2
                    Case 2
                        i = 4
                    Case 3
                        i = 6
                    Case 4
                        i = 8
                End Select

                ' Only gender 1 goes in the pair's first column, and every other gender code goes
                ' in the second.
                If .Fields!genderCD.Value = 1 Then
                    gridRepeating.SetText(i, j, .Fields!Quantity.Value)
                Else
                    gridRepeating.SetText(i + 1, j, .Fields!Quantity.Value)
                End If
                .MoveNext()
            End While
            .Close()
        End With
        Exit Sub
ErrorHandler:
        ErrorMessage("frmLearnerInfo11_2", Err.Description, "GetRepeating Routine", Err.Number)


    End Sub
    Private Sub GetColumns()
        Dim rs As New ADODB.Recordset
        Dim I As Short
        Dim s As String

        On Error GoTo ErrorHandler
        ' Only whether a level has any enrolment row matters here; the summed Total is never read.
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        ' With no enrolment at all, Save is disabled and the loop below locks all four column
        ' pairs.
        If rs.EOF = True Then
            s = "You cannot continue as you have not entered your control totals in Question 2.3"
            UserMessage(s)
            cmdSave.Enabled = False
        End If

        While rs.EOF = False
            ' Level codes of 5 and above have no column pair and are ignored.
            If rs.Fields!levelCD.Value < 5 Then
                vtotal(rs.Fields!levelCD.Value) = 1
            End If
            rs.MoveNext()
        End While
        rs.Close()

        For I = 1 To 4
            If vtotal(I) = 0 Then

                ' In block mode, Col and Col2 select the whole pair, so the grey colour and the
                ' lock cover both gender columns; block mode is switched off afterwards so later
                ' property sets act on single cells.
                gridRepeating.BlockMode = True
                Select Case I
                    Case 1
                        gridRepeating.Col = 2
                        gridRepeating.Col2 = 3
                    Case 2
                        gridRepeating.Col = 4
                        gridRepeating.Col2 = 5
                    Case 3
                        gridRepeating.Col = 6
                        gridRepeating.Col2 = 7
                    Case 4
                        gridRepeating.Col = 8
                        gridRepeating.Col2 = 9
                End Select
                gridRepeating.BackColor = System.Drawing.SystemColors.Control
                gridRepeating.Lock = True
                gridRepeating.BlockMode = False

            End If
        Next



        Exit Sub
ErrorHandler:
        s = "frmLearnerInfo11_2"
        ErrorMessage(s, Err.Description, "Get columns", Err.Number)

    End Sub


    Private Sub gridRepeating_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridRepeating.KeyPressEvent
        ' Any key typed in the grid marks the data as unsaved by turning Save yellow.
        cmdSave.BackColor = System.Drawing.Color.Yellow

    End Sub
End Class
