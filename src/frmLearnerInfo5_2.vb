' Shows and saves, per age and level, a grid of learner counts stored in tbl_Learner_AgePromotion
' with gender code 2 for the current school, capture and year. On load the form opens the shared
' connection, locks the level columns that have no enrolment in tbl_Learner_Enrolled, then fills
' the grid from the stored rows. Saving deletes the stored set and inserts one row for each
' non-empty cell, so loading and saving use the same mapping between grid cells and age and level.
' The save button turns yellow on a keypress and returns to its normal colour after a save.
Imports ADODB

Public Class frmLearnerInfo5_2
    ''' <summary>
    ''' Used only by GetLearnersPromoted; GetColumns declares its own local recordset of the same
    ''' name.
    ''' </summary>
    Dim rs As Recordset
    ''' <summary>
    ''' Flags for levels 1 to 4, set to 1 when the level has any enrolment row; a level still 0 gets
    ''' its grid column locked.
    ''' </summary>
    Dim vtotal(5) As Int16

    Private Sub frmLearnerInfo5_2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Text = gYear.ToString & " LANMERO Annual Survey " & "[LEARNER INFORMATION]" & " - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        ' These two header rows are hidden once loading finishes and are shown only while the
        ' sheet prints, so the printout carries the EMIS number and title.
        gridpromoted.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridpromoted.SetText(1, 2, "Learner Information")

        'Open COnnection
        OpenCon()
        ' Columns are locked before the stored values are loaded; a saved value in a locked column
        ' is still displayed.
        GetColumns()
        NumberYear(gridpromoted)
        GetLearnersPromoted()

        gridpromoted.Row = 1
        gridpromoted.RowHidden = True
        gridpromoted.Row = 2
        gridpromoted.RowHidden = True


    End Sub

    Private Sub frmLearnerInfo5_2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Int16
        ' Only indexes 1 to 4 are cleared, which are the only ones GetColumns sets or reads.
        For i = 1 To 4
            vtotal(i) = 0
        Next i
        CloseCon()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SavelearnersPromoted()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' The form is disposed only when CheckSaveButton returns True; otherwise it stays open.
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            frmLearnerInfo6.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            frmLearnerInfo5.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(Me.cmdSave, Me) = True Then Me.Dispose()
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim reply As System.Windows.Forms.DialogResult
        Try
            Dim pd As New Drawing.Printing.PrintDocument
            Dim pdDialog As New PrintDialog
            pdDialog.Document = pd

            If pdDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                'Print
                gridpromoted.Row = 1
                gridpromoted.RowHidden = False
                gridpromoted.Row = 2
                gridpromoted.RowHidden = False

                gridpromoted.PrintSheet()

                gridpromoted.Row = 1
                gridpromoted.RowHidden = True
                gridpromoted.Row = 2
                gridpromoted.RowHidden = True
            ElseIf reply = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5_2", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    Private Sub SavelearnersPromoted()
        Try
            'has to be gender 2 because data is retrieved from table 5.1
            cn.Execute("Delete from tbl_Learner_AgePromotion Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and gendercd = 2 and DataYear =" & gYear)

            Dim col, row As Int16
            For row = 7 To 48
                Dim tempAge As Object
                Dim tempLevelCD As Object
                Dim tempGender As Object
                Dim tempQty As Object
                ' Grid row 7 maps to age 15 and row 48 to age 56; GetLearnersPromoted undoes this
                ' with Age - 8.
                tempAge = row + 8
                For col = 2 To 5
                    tempQty = Nothing
                    tempGender = 0
                    ' col only runs from 2 to 5, so this case always matches and tempGender is
                    ' always 2.
                    Select Case col
                        Case 2 To 9
                            tempGender = 2
                    End Select
                    ' Grid column 2 maps to level 1 and column 5 to level 4.
                    tempLevelCD = col - 1

                    ' GetText takes the column first, so col is the grid column (level) and row is
                    ' the grid row (age). An empty cell leaves tempQty Nothing and stores no
                    ' record.
                    gridpromoted.GetText(col, row, tempQty)
                    If tempQty IsNot Nothing Then
                        Dim insertCmd As New ADODB.Command
                        insertCmd.ActiveConnection = cn
                        ' Only the quantity goes in as a parameter; the other values are joined
                        ' into the SQL text.
                        insertCmd.CommandText = "INSERT INTO tbl_Learner_AgePromotion(NatEMIS,CaptureCD,ProvinceCD,Age,levelCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & tempAge & "," & tempLevelCD & "," & tempGender & ",?," & gYear & ")"
                        insertCmd.Parameters.Append(insertCmd.CreateParameter("Quantity", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, tempQty))
                        insertCmd.Execute()
                    End If
                Next col
            Next row
            ' Returning the button to the system colour marks the grid as saved.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveLogData(g_user, g_usercode, "tbl_Learner_AgePromotion", gEmisnumber, Now)
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5_2", Err.Description, "SaveAgeSNEFemale Routine", Err.Number)
        End Try
    End Sub

    Private Sub GetLearnersPromoted()
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * from tbl_Learner_AgePromotion Where  NatEMIS = " & gEmisnumber & " and gendercd = 2 and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
            Dim promotedRow As Int16
            Dim promotedCol As Int16
            While rs.EOF = False
                ' Inverse of the save mapping: for example LevelCD 3 with Age 20 lands in column
                ' 4, row 12.
                promotedCol = rs.Fields("LevelCD").Value + 1
                promotedRow = rs.Fields("Age").Value - 8
                Me.gridpromoted.SetText(promotedCol, promotedRow, rs.Fields("Quantity").Value)
                rs.MoveNext()
            End While

            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5_2", Err.Description, "Get Data Routine", Err.Number)
        End Try
    End Sub

    Private Sub GetColumns()
        Dim levelCount As Int16
        Dim rs As New ADODB.Recordset()
        ' Gives one total per enrolled level; only whether a level appears matters here, not its
        ' sum.
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled" & _
                " where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        ' With no enrolment rows, saving is disabled and every vtotal flag stays 0, so all four
        ' level columns are locked below.
        If rs.EOF = True Then
            UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
            cmdSave.Enabled = False
        End If
        While rs.EOF = False
            ' Levels of 5 or above are ignored because the grid has columns only for levels 1 to
            ' 4.
            If rs.Fields("levelCD").Value < 5 Then
                vtotal(rs.Fields("levelCD").Value) = 1
            End If
            rs.MoveNext()
        End While

        rs.Close()

        For levelCount = 1 To 4
            If vtotal(levelCount) = 0 Then
                ' Column levelCount + 1 is the same column that SavelearnersPromoted reads for
                ' that level.
                gridpromoted.Col = levelCount + 1
                gridpromoted.Lock = True
                gridpromoted.BackColor = System.Drawing.SystemColors.Control
            End If
        Next levelCount

    End Sub

    Private Sub gridpromoted_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridpromoted.KeyPressEvent
        ' Any keypress in the grid marks unsaved changes by turning the save button yellow.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub
End Class
