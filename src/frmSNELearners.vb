Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Drawing.Printing

Public Class frmSNELearners
    Inherits System.Windows.Forms.Form

    Private Sub frmSNELearners_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        OpenCon()

        gridSNE.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridSNE.SetText(1, 2, "Learner Information")

        GetSNE()

        GetColumns()

        ' The header text set above sits in rows 1 and 2, which are hidden on screen and shown
        ' only while printing.
        gridSNE.Row = 1
        gridSNE.RowHidden = True
        gridSNE.Row = 2
        gridSNE.RowHidden = True
        gridSNE.Height = 390
        cmdDefinitions.SetBounds(8, 433, 138, 23)

    End Sub

    Private Sub frmSNELearners_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim level As Short

        For level = 1 To 4
            ' vtotal is kept outside this form, so it is cleared here; otherwise the next opening
            ' would see these level flags and leave levels unlocked.
            vtotal(level) = 0
        Next level

        CloseCon()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveSNE()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim cont As Boolean
        'Check that the save button is red - it should be saved first
        cont = CheckSaveButton(cmdSave, Me)
        If cont = True Then
            frmSNELearners2.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim cont As Boolean
        'Check that the save button is red - it should be saved first
        cont = CheckSaveButton(cmdSave, Me)
        If cont = True Then
            frmLearnerInfo7.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        Dim cont As Boolean
        'Check that the save button is red - it should be saved first
        cont = CheckSaveButton(cmdSave, Me)
        If cont = True Then
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim Response As System.Windows.Forms.DialogResult

        Try
            Dim printer1 As New PrintDocument
            Dim prDialog As New PrintDialog

            prDialog.Document = printer1
            If prDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then


                'Show rows that are hidden on form
                gridSNE.Row = 1
                ' If PrintSheet throws, the Catch runs and these rows are left visible.
                gridSNE.RowHidden = False
                gridSNE.Row = 2
                gridSNE.RowHidden = False
                'print the sheets
                gridSNE.PrintSheet()

                'And reset the row back to hidden
                gridSNE.Row = 1
                gridSNE.RowHidden = True
                gridSNE.Row = 2
                gridSNE.RowHidden = True


                Exit Sub

            ElseIf Response = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception             'ERROR HANDLING
            ErrorMessage("frmSNELearners", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub

    Private Sub cmdDefinitions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefinitions.Click
        frmLearnerInfo8.ShowDialog()
    End Sub

    Private Sub SaveSNE()
        Dim col, row, disabilitycd, lwlevel, gendercd As Short
        Dim disno As Object

        Try
            ' Every level 1-4 row for this capture, school and year is deleted before the cells
            ' are re-inserted, so a cell left blank is removed rather than kept. Rows of level 5
            ' and above are left untouched. If an insert fails part-way, the transaction is rolled
            ' back and the stored rows stay as they were.
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_Disability where CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and LevelCD < 5 and DataYear =" & gYear)

            For row = 6 To 21

                ' Rows 6-21 map to DisabilityCD 1-16. GetSNE reverses this with DisabilityCD + 5.
                disabilitycd = row - 5

                For col = 2 To 9

                    ' Reset for every cell so a value read from the previous cell cannot be
                    ' inserted again.
                    disno = Nothing

                    Select Case col
                        Case 2 To 3
                            lwlevel = 1
                        Case 4 To 5
                            lwlevel = 2
                        Case 6 To 7
                            lwlevel = 3
                        Case 8 To 9
                            lwlevel = 4
                    End Select

                    Select Case col
                        Case 2, 4, 6, 8
                            gendercd = 1
                        Case 3, 5, 7, 9
                            gendercd = 2
                    End Select
                    'Get data from a row with all the data in them
                    gridSNE.GetText(col, row, disno)

                    If disno Is Nothing Then

                    Else

                        'store them in the table
                        Dim cmdInsert As New ADODB.Command
                        cmdInsert.ActiveConnection = cn
                        cmdInsert.CommandText = "INSERT INTO tbl_Learner_Disability(NatEMIS,CaptureCD,ProvinceCD,DisabilityCD,LevelCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & disabilitycd & "," & lwlevel & "," & gendercd & ",?," & gYear & ")"
                        ' CDbl throws on non-numeric cell text. The Catch below then undoes the
                        ' save and reports it, and the save button keeps its unsaved colour.
                        cmdInsert.Parameters.Append(cmdInsert.CreateParameter("Quantity", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, CDbl(disno)))
                        cmdInsert.Execute()

                    End If

                Next col
            Next row
            SaveLogData(g_user, g_usercode, "tbl_Learner_Disability", gEmisnumber, Now)

            cn.CommitTrans()
            'Save has completed, reset the save button colour
            cmdSave.BackColor = System.Drawing.SystemColors.Control

        Catch ex As Exception             'ERROR HANDLING
            cn.RollbackTrans()
            ErrorMessage("frmSNeLearners", Err.Description, "Save Data Routine", Err.Number)
            Exit Sub
        End Try

    End Sub

    Private Sub GetSNE()
        Dim lwlevel, col, row As Short

        Dim rs As Object = New ADODB.Recordset
        Try


            rs.Open("SELECT * from tbl_Learner_disability where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and levelcd < 5 and DataYear =" & gYear, cn)

            'LOOP THROUGH ALL THE RECORDS
            While Not rs.EOF

                ' A record with a DisabilityCD or LevelCD outside the ranges SaveSNE writes would
                ' land in the wrong cell. An unmatched LevelCD keeps the previous record's column.
                row = rs.Fields("DisabilityCD").Value + 5

                Select Case CShort(rs.Fields("LevelCD").Value)
                    Case 1
                        lwlevel = 1
                    Case 2
                        lwlevel = 3
                    Case 3
                        lwlevel = 5
                    Case 4
                        lwlevel = 7
                End Select

                ' GenderCD added to the level's base column gives the column. For example, LevelCD
                ' 3 with GenderCD 2 gives 5 + 2 = 7.
                col = rs.Fields("Gendercd").Value + lwlevel

                gridSNE.SetText(col, row, rs.Fields("quantity").Value)

                rs.MoveNext()

            End While

            'CLOSE RECORDSET
            rs.Close()

        Catch ex As Exception             'ERROR HANDLING
            If rs.State = 1 Then rs.Close() ' 1 is adStateOpen; a failed Open leaves it closed
            ErrorMessage("frmSNeLearners", Err.Description, "Get Data Routine", Err.Number)
            Exit Sub
        End Try

    End Sub

    Private Sub GetColumns()
        Dim level As Short
        Dim rs As New ADODB.Recordset

        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)

        ' With no enrolment totals, saving is disabled, and every vtotal entry stays 0, so all
        ' four blocks below are locked.
        If rs.EOF Then

            UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
            cmdSave.Enabled = False

        End If

        'Create a virtual table of totals
        While Not rs.EOF
            If rs.Fields("levelCD").Value < 5 Then
                ' vtotal is only a flag per level (1 = has totals); the summed Total is not used.
                vtotal(rs.Fields("levelCD").Value) = 1
            End If
            rs.MoveNext()
        End While

        'CLOSE RECORDSET
        rs.Close()

        'Loop throug virtual table
        For level = 1 To 4

            'if there is a zero value for that column then disable that column
            If vtotal(level) = 0 Then
                ' With BlockMode on, the BackColor and Lock below apply to the whole Col..Col2
                ' block. It must be switched off again so later property sets hit single cells.
                gridSNE.BlockMode = True

                ' Go to grade and disable it.
                Select Case level
                    Case 1
                        gridSNE.Col = 2 : gridSNE.Col2 = 3
                    Case 2
                        gridSNE.Col = 4 : gridSNE.Col2 = 5
                    Case 3
                        gridSNE.Col = 6 : gridSNE.Col2 = 7
                    Case 4
                        gridSNE.Col = 8 : gridSNE.Col2 = 9
                End Select
                gridSNE.Row = 1 : gridSNE.Row2 = gridSNE.MaxRows

                'grey out and lock this block
                gridSNE.BackColor = System.Drawing.SystemColors.Control
                gridSNE.Lock = True

                gridSNE.BlockMode = False

            End If

        Next level

    End Sub

    Private Sub gridSNE_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridSNE.KeyPressEvent
        ' Marks the page as unsaved so CheckSaveButton can stop navigation until Save runs.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub

End Class
