Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing

Public Class frmLearnerInfo2

    Dim rs As ADODB.Recordset

    Private Sub frmLearnerInfo2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & CStr(gEmisnumber) & ",  CaptureID = " & CStr(gcaptureCD) & ")"
        gridEnrolment.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridEnrolment.SetText(1, 2, "Learner Information")
        ' The connection must be open before GetEnrolment queries it; FormClosed closes it.
        Call OpenCon()
        Call GetEnrolment()

        ' Rows 1 and 2 carry the EMIS number and title set above. They stay hidden on screen and
        ' are shown only while printing.
        gridEnrolment.Row = 1
        gridEnrolment.RowHidden = True
        gridEnrolment.Row = 2
        gridEnrolment.RowHidden = True


    End Sub
    Private Sub frmLearnerInfo2_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CloseCon()
    End Sub
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Totals are checked before anything is deleted, so a mismatch leaves the stored data as
        ' it was.
        If CompareTotals() = False Then Exit Sub
        Try
            SaveEnrolment()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmLearnerInfo2_1.Show()
            Me.Dispose()
        End If

    End Sub

    Private Sub cmdPrevious_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmStaff.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMenu_Click(sender As System.Object, e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Dispose()
        End If
    End Sub

    

    Private Sub cmdPrintPage_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintPage.Click
        '
        '    This is the existing print code that will allow
        '    printing of an entire grid on one page
        '
        '    NB Make sure to use
        '
        '    gridEnrolment.RowHidden = False
        '    to reveal all hidden rows before printing
        '    and
        '    gridEnrolment.RowHidden = True
        '    to rehide hidden rows after printing
        Try
            Dim dr As DialogResult
            Dim u1Doc As New PrintDocument()
            Dim cd1Print As PrintDialog = New PrintDialog()

            cd1Print.Document = u1Doc
            If cd1Print.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The label rows are unhidden so the printout carries the EMIS number and title,
                ' then hidden again.
                gridEnrolment.Row = 1
                gridEnrolment.RowHidden = False
                gridEnrolment.Row = 2
                gridEnrolment.RowHidden = False
                gridEnrolment.PrintSheet()
                gridEnrolment.Row = 1
                gridEnrolment.RowHidden = True
                gridEnrolment.Row = 2
                gridEnrolment.RowHidden = True
            ElseIf dr = DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo2", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    Private Sub Doc_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim x As Single = e.MarginBounds.Left
        Dim y As Single = e.MarginBounds.Top
        Dim img As New Bitmap(GroupBox2.Width, GroupBox2.Height)
        GroupBox2.DrawToBitmap(img, New Rectangle(0, 0, GroupBox2.Width, GroupBox2.Height))
        e.Graphics.DrawImage(img, x, y)
    End Sub
    Private Sub SaveEnrolment()
        Try

            rs = New ADODB.Recordset

            rs.Open("SELECT * from tbl_Learner_Enrolled Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)

            ' This loop runs at most once, and only when rows already exist for this centre,
            ' capture and year. Answering No leaves every table untouched. A first save for a
            ' centre is never prompted.
            While rs.EOF = False
                If MessageBox.Show("An Update to the TOTALS is about to be made. This will have an impact on the validation of" + Chr(13) + Chr(10) + "the data on other forms. You will have to update the respective dependent forms to ensure" + Chr(13) + Chr(10) + "that your data is VALID. Do you want to proceed with the update?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    rs.Close()
                    Exit Sub
                Else
                    Exit While
                End If
            End While
            rs.Close()

            ' Saving replaces rather than updates. Every row for this NatEMIS, CaptureCD and
            ' DataYear is deleted from all three tables, then the whole grid is written back, in one
            ' transaction so that a failed save keeps the stored rows.
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_Enrolled Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
            cn.Execute("Delete from tbl_Levels_Offered Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
            cn.Execute("Delete from tbl_Learner_Enrolled_Citizenship Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)

            Dim row As Object, genderCD As Short
            Dim col As Short
            Dim value As Object

            ' save the male and female totals
            For row = 10 To 11
                ' The first argument of GetText and SetText is the grid column, as the Col/Row
                ' pairs in GetEnrolment show. So col walks the level columns 3 to 10 and row walks
                ' the grid rows. Row 10 gives GenderCD 1 and row 11 gives 2. Column 3 gives
                ' levelCD 1 and column 10 gives 8.
                genderCD = row - 9
                For col = 3 To 10
                    value = Nothing

                    Dim LevelsCD As Object = col - 2
                    Call gridEnrolment.GetText(col, row, value)
                    If Not value Is Nothing Then
                        ' Val keeps the leading number of the text: "12" saves 12, "12a" saves 12
                        ' and "abc" saves 0.
                        cn.Execute("INSERT INTO tbl_Learner_Enrolled(" & _
                            "NatEMIS," & _
                            "CaptureCD," & _
                            "ProvinceCD," & _
                            "levelCD," & _
                            "GenderCD," & _
                            "Quantity," & _
                            "DataYear" & _
                            ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & genderCD & "," & Val(value) & "," & gYear & ")")
                    Else
                        ' An empty total cell is stored as 0 so all 16 level and gender rows
                        ' exist. GetEnrolment skips quantities of "0", so these come back as blank
                        ' cells.
                        cn.Execute("INSERT INTO tbl_Learner_Enrolled(" & _
                             "NatEMIS," & _
                             "CaptureCD," & _
                             "ProvinceCD," & _
                             "levelCD," & _
                             "GenderCD," & _
                             "Quantity," & _
                             "DataYear" & _
                             ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & genderCD & ",0," & gYear & ")")

                    End If
                Next
            Next
            ' fetch the Read and Write Fields in columns 9 to be saved in another column as either enrolled for read or write
            For col = 3 To 10
                value = Nothing
                Dim LevelsCD As Object = col - 2
                Call gridEnrolment.GetText(col, 9, value)
                Dim read_write As Short
                ' Only an exact "X" gives Answer 2; blank or any other text gives 1. A typed
                ' lowercase x has already been turned into "X" by EditChange. read_write is set on
                ' every pass, so no value carries over from the previous column.
                If value = "X" Then read_write = 2 ' enrolled for read and wirte
                If value <> "X" Then read_write = 1
                cn.Execute("INSERT INTO tbl_Levels_offered(" & _
                    "NatEMIS," & _
                    "CaptureCD," & _
                    "ProvinceCD," & _
                    "levelCD," & _
                    "Answer," & _
                    "DataYear" & _
                    ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & read_write & "," & gYear & ")")
            Next

            ' save the local citizens
            For row = 16 To 17
                genderCD = row - 15
                For col = 3 To 10
                    value = Nothing
                    Dim LevelsCD As Object = col - 2
                    Call gridEnrolment.GetText(col, row, value)
                    If Not value Is Nothing Then
                        ' Local citizens are written only when the cell is non-empty and non-zero
                        ' (by Val, as saved). The foreign rows below always get a row, with 0 for
                        ' an empty cell. Both read back as blank cells.
                        If Val(value) <> 0 Then
                            cn.Execute("INSERT INTO tbl_Learner_Enrolled_Citizenship(" & _
                                "NatEMIS," & _
                                "CaptureCD," & _
                                "ProvinceCD," & _
                                "levelCD," & _
                                "GenderCD," & _
                                "Quantity," & _
                                "DataYear," & _
                                "CitezenshipCD" & _
                                ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & genderCD & "," & Val(value) & "," & gYear & ", 1)")
                        End If
                    End If
                Next
            Next
            ' fetching the Non South Africans too
            For row = 19 To 20
                genderCD = row - 18
                For col = 3 To 10
                    value = Nothing
                    Dim LevelsCD As Object = col - 2
                    Call gridEnrolment.GetText(col, row, value)
                    If Not value Is Nothing Then
                        cn.Execute("INSERT INTO tbl_Learner_Enrolled_Citizenship(" & _
                            "NatEMIS," & _
                            "CaptureCD," & _
                            "ProvinceCD," & _
                            "levelCD," & _
                            "GenderCD," & _
                            "Quantity," & _
                            "DataYear," & _
                            "CitezenshipCD" & _
                            ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & genderCD & "," & Val(value) & "," & gYear & ", 0)")
                    Else
                        cn.Execute("INSERT INTO tbl_Learner_Enrolled_Citizenship(" & _
                             "NatEMIS," & _
                             "CaptureCD," & _
                             "ProvinceCD," & _
                             "levelCD," & _
                             "GenderCD," & _
                             "Quantity," & _
                             "DataYear," & _
                             "CitezenshipCD" & _
                             ")VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & LevelsCD & "," & genderCD & ",0," & gYear & ", 0)")
                    End If
                Next
            Next
            cn.CommitTrans()

            cmdSave.BackColor = System.Drawing.SystemColors.Control

            ' Reloading after the write shows what was stored, with zeros as blanks.
            Call GetEnrolment()

            ' The log entries are written only when every insert has succeeded, since any failure
            ' jumps to the catch first.
            Call SaveLogData(g_user, g_usercode, "tbl_Learner_Enrolled", gEmisnumber, Now)
            Call SaveLogData(g_user, g_usercode, "tbl_Levels_Offered", gEmisnumber, Now)

        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo2", Err.Description, "Save Enrolment Data Routine", Err.Number)
            Exit Sub
        End Try
    End Sub


    Private Sub GetEnrolment()
        ' clear the spreadsheet before loading
        gridEnrolment.ClearRange(3, 10, 10, 11, True)
        gridEnrolment.ClearRange(3, 16, 10, 17, True)
        gridEnrolment.ClearRange(3, 19, 10, 20, True)


        Try
            Dim row, col As Short

            rs = New ADODB.Recordset


            ' Fetch the Totals
            rs.Open("SELECT * from tbl_Learner_Enrolled Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)

            While rs.EOF = False

                ' This inverts the save mapping: GenderCD 1 goes to row 10 and 2 to row 11, and
                ' LevelCD 1 goes to column 3.
                row = Val(rs.Fields("Gendercd").Value) + 9
                col = rs.Fields("LevelCD").Value + 2
                If rs.Fields("Quantity").Value.ToString <> "0" Then
                    gridEnrolment.SetText(col, row, rs.Fields("Quantity").Value)
                End If
                rs.MoveNext()
            End While
            rs.Close()
            ' Fetch the Local Totals

            rs.Open("SELECT * from tbl_Learner_Enrolled_Citizenship Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and CitezenshipCD = 1 and DataYear =" & gYear, cn)

            While rs.EOF = False
                ' Local citizens: GenderCD 1 goes to row 16 and 2 to row 17.
                row = Val(rs.Fields("Gendercd").Value) + 15
                col = rs.Fields("LevelCD").Value + 2
                If rs.Fields("Quantity").Value.ToString <> "0" Then
                    gridEnrolment.SetText(col, row, rs.Fields("Quantity").Value)
                End If
                rs.MoveNext()
            End While
            rs.Close()
            rs.Open("SELECT * from tbl_Learner_Enrolled_Citizenship Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and CitezenshipCD = 0 and DataYear =" & gYear, cn)

            While rs.EOF = False
                ' Foreign citizens: GenderCD 1 goes to row 19 and 2 to row 20.
                row = Val(rs.Fields("Gendercd").Value) + 18
                col = rs.Fields("LevelCD").Value + 2
                If rs.Fields("Quantity").Value.ToString <> "0" Then
                    gridEnrolment.SetText(col, row, rs.Fields("Quantity").Value)
                End If
                rs.MoveNext()
            End While

            'Get Entry for Levels Offered

            rs.Close()
            rs.Open("SELECT * from tbl_Levels_Offered Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
            While rs.EOF = False
                col = rs.Fields("LevelCD").Value + 2
                ' Answer 2 puts "X" in row 9 of the level's column and locks its rows 10 and 11,
                ' matching what EditChange does when "X" is typed. Answer 1 changes nothing.
                If rs.Fields("answer").Value = 2 Then
                    gridEnrolment.SetText(col, 9, "X")
                    gridEnrolment.Col = col
                    gridEnrolment.Row = 10
                    gridEnrolment.Lock = True
                    gridEnrolment.Col = col
                    gridEnrolment.Row = 11
                    gridEnrolment.Lock = True
                End If
                rs.MoveNext()
            End While

            rs.Close()

        Catch ex As Exception
            ErrorMessage("frmLearnerInfo2", Err.Description, "Get Enrolment Data Routine", Err.Number)
            Exit Sub
        End Try

    End Sub


    Private Sub gridEnrolment_KeyPressEvent(sender As Object, e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridEnrolment.KeyPressEvent
        ' The Save button colour marks unsaved changes: it turns yellow after any keypress in the
        ' grid and goes back to Control after a successful save.
        cmdSave.BackColor = Color.Yellow
    End Sub

    Private Sub gridEnrolment_EditChange(sender As Object, e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles gridEnrolment.EditChange
        Dim value As Object
        value = Nothing
        Dim Row As Short
        Dim col As Short

        Row = gridEnrolment.ActiveRow
        col = gridEnrolment.ActiveCol

        ' Only edits in row 9 act here; ActiveCol is the level column.
        If Row = 9 Then ' for those who enrolled for both learning areas
            ' make rows 10 and 11 for Mother tongue and First Additional Language as disabled
            Call gridEnrolment.GetText(col, 9, value)
            ' "X" or "x" is stored as "X", and that column's rows 10 and 11 are cleared and
            ' locked, so that level's totals save as 0.
            If value = "X" Or value = "x" Then
                Call gridEnrolment.SetText(col, 9, "X")
                Call gridEnrolment.SetText(col, 10, "")
                Call gridEnrolment.SetText(col, 11, "")
                gridEnrolment.Col = col
                gridEnrolment.Row = 10
                gridEnrolment.Lock = True
                gridEnrolment.Col = col
                gridEnrolment.Row = 11
                gridEnrolment.Lock = True
            ElseIf value <> "X" Or value <> "x" Then
                ' Any other entry in row 9 is erased, and rows 10 and 11 of the column are
                ' unlocked again.
                Call gridEnrolment.SetText(col, 9, "")
                gridEnrolment.Col = col
                gridEnrolment.Row = 10
                gridEnrolment.Lock = False
                gridEnrolment.Col = col
                gridEnrolment.Row = 11
                gridEnrolment.Lock = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each level column 3 to 10, local plus foreign must equal the total. For males that is
    ''' rows 16 + 19 against row 10; for females, rows 17 + 20 against row 11. Empty or non-numeric
    ''' cells count as 0. So local 5, foreign blank, total 5 passes, while local 5, foreign 2, total
    ''' blank fails. The male check runs first, and the first mismatch ends the check with its
    ''' message.
    ''' </summary>
    Private Function CompareTotals() As Boolean
        ' This routine was created to ensure that the local and foreign totals in rows 3 to 10 under columns 16 & 17 and 19 & 20 (Male and Female)
        ' add up exactly to the male and female totals entered in columns 10 & 11 of the sheet.
        ' To achieve our goals, we go row by row and check every single entry from row 3 to row 10. If the totals are not equal
        ' we display the error message and exit the sub

        Dim Male1 As Double
        Dim Male2 As Double
        Dim TotalMales As Double

        Dim Female1 As Double
        Dim Female2 As Double
        Dim TotalFemales As Double

        Dim male_total, female_total, Foreigner_male_total, foreigner_female_total As Object
        Dim Row As Integer

        male_total = Nothing
        female_total = Nothing
        Foreigner_male_total = Nothing
        foreigner_female_total = Nothing

        Male1 = 0
        Male2 = 0
        TotalMales = 0

        Female1 = 0
        Female2 = 0
        TotalFemales = 0

        For Row = 3 To 10
            male_total = Nothing
            female_total = Nothing
            Foreigner_male_total = Nothing

            ' Loop through rows 3 - 10 searching for male and female totals for local
            ' citizens
            gridEnrolment.GetText(Row, 16, male_total)
            ' If GetText leaves the variable Nothing, ToString throws and the catch treats the
            ' cell as 0.
            Try
                ' Check the values in the grid rows are numeric...if not make them 0
                If Double.TryParse(male_total.ToString, Male1) = False Then
                    Male1 = 0
                End If
            Catch ex As Exception
                Male1 = 0
            End Try
            '
            ' Get value for the foreign male learners
            gridEnrolment.GetText(Row, 19, female_total)
            Try
                ' Check the values in the grid rows are numeric...if not make them 0
                If Double.TryParse(female_total.ToString, Male2) = False Then
                    Male2 = 0
                End If
            Catch ex As Exception
                Male2 = 0
            End Try

            ' Total the male values from the grid sheet
            gridEnrolment.GetText(Row, 10, Foreigner_male_total)
            Try
                ' Check the value in the grid cell is numeric...if not make it 0
                If Double.TryParse(Foreigner_male_total.ToString, TotalMales) = False Then
                    TotalMales = 0
                End If
            Catch ex As Exception
                TotalMales = 0
            End Try

            ' OK, we should be done.
            'Compare the male totals.  local + foreign should be equal to Total counted from the grid.
            '
            If Male1 + Male2 <> TotalMales Then
                Dim msg As String = "The SubTotal for male in table 2.4.1 + 2.4.2 must equal the male total in table 2.3.1"
                UserMessage(msg)
                Return False
            End If
            '
            female_total = Nothing
            foreigner_female_total = Nothing
            Foreigner_male_total = Nothing
            'Female Local
            gridEnrolment.GetText(Row, 17, female_total)
            Try
                ' Check the value in the grid cell is numeric...if not make it 0
                If Double.TryParse(female_total.ToString, Female1) = False Then
                    Female1 = 0
                End If
            Catch ex As Exception
                Female1 = 0
            End Try
            '
            ' Get value for the foreign female learners
            gridEnrolment.GetText(Row, 20, foreigner_female_total)
            Try
                ' Check the values in the grid rows are numeric...if not make them 0
                If Double.TryParse(foreigner_female_total.ToString, Female2) = False Then
                    Female2 = 0
                End If
            Catch ex As Exception
                Female2 = 0
            End Try

            ' Total the female values from the grid sheet
            gridEnrolment.GetText(Row, 11, Foreigner_male_total)
            Try
                ' Check the value in the grid cell is numeric...if not make it 0
                If Double.TryParse(Foreigner_male_total.ToString, TotalFemales) = False Then
                    TotalFemales = 0
                End If
            Catch ex As Exception
                TotalFemales = 0
            End Try
            ' OK, we should be done.
            'Compare the female totals.
            If (Female1 + Female2) <> TotalFemales Then
                Dim msg As String = "The SubTotal for female in table 2.4.1 + 2.4.2 must equal the female total in table 2.3.2"
                UserMessage(msg)
                Return False
            End If
        Next
        Return True
    End Function


End Class
