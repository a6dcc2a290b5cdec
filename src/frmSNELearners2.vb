' Captures learner counts by disability, level and gender for the current school, capture and year
' in a spreadsheet grid. On load it opens the connection and fills the grid from
' tbl_Learner_Disability. It then greys and locks the column pairs of levels 5 to 8 that have no
' enrolment rows, recording which levels exist in the shared vtotal array. Typing turns the Save
' button yellow, and saving rewrites every level 5 to 8 record in one transaction and restores the
' colour. Navigation leaves only when CheckSaveButton allows it, and closing resets vtotal and
' closes the connection.
Option Strict Off
Option Explicit On
Imports ADODB
Public Class frmSNELearners2
	Inherits System.Windows.Forms.Form

    Private Sub frmSNELearners2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        Call OpenCon()
        Call GetSNE()
        ' GetColumns runs after GetSNE, so locked columns still show any values already loaded.
        GetColumns()

        ' These header texts sit in rows 1 and 2, which are hidden on screen and shown only while
        ' printing.
        gridSNE.SetText(1, 1, "EMIS NUMBER: " & (gEmisnumber))
        gridSNE.SetText(1, 2, "Learner Information")

        'hide the swapped column and row headers
        gridSNE.Row = 1
        gridSNE.RowHidden = True
        gridSNE.Row = 2
        gridSNE.RowHidden = True

        gridSNE.Height = 390
        cmdDefinitions.SetBounds(6, 420, 146, 23)
    End Sub
	
	Private Sub frmSNELearners2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim level As Short
		
		' Clears the level flags that GetColumns sets, so a later GetColumns call starts with
		' every level unmarked.
		For level = 1 To 8
			vtotal(level) = 0
		Next 
		Call CloseCon()
		
	End Sub
	
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Call SaveSNE()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' CheckSaveButton is given the Save button, whose colour turns yellow after a keypress and
        ' returns to normal after a save; the form moves on only when the call returns True.
        If CheckSaveButton(cmdSave, Me) Then
            frmLearnerInfo9.Show()
            Me.Dispose()
        End If
    End Sub
	
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) Then
            frmSNELearners.Show()
            Me.Dispose()
        End If
    End Sub
	
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(cmdSave, Me) Then
            Me.Dispose()
        End If
    End Sub
	
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim dlgResult As System.Windows.Forms.DialogResult
        Try

            Dim docToPrint As New System.Drawing.Printing.PrintDocument

            Dim pdl As New PrintDialog()

            pdl.Document = docToPrint


            If pdl.ShowDialog() = Windows.Forms.DialogResult.OK Then


                ' Header rows 1 and 2 are unhidden only for the printout and hidden again straight
                ' after.
                gridSNE.Row = 1
                gridSNE.RowHidden = False

                gridSNE.Row = 2
                gridSNE.RowHidden = False

                gridSNE.PrintSheet()

                gridSNE.Row = 1
                gridSNE.RowHidden = True

                gridSNE.Row = 2
                gridSNE.RowHidden = True
                Exit Sub
            ElseIf dlgResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception
            ErrorMessage("frmSNELearners2", Err.Description, "Print Routine", Err.Number)
        End Try


    End Sub
	
    Private Sub cmdDefinitions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefinitions.Click
        frmLearnerInfo8.ShowDialog()
    End Sub

    Private Sub SaveSNE()
        Dim gendercd As Short
        Dim col As Short
        Dim savevalue As Object

        Dim row As Short
        Dim disabilitycd As Short
        Dim levelcd As Short


        Try

            ' The delete and all inserts share one transaction, so on any exception everything
            ' rolls back and the stored data never holds part of a save.
            cn.BeginTrans()
            ' Existing level 5 to 8 rows are removed first, so a cell cleared in the grid leaves
            ' no record and a repeated save creates no duplicates.
            cn.Execute("Delete from tbl_Learner_Disability where CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and LevelCD > 4 and DataYear =" & gYear)
            ' Rows 6 to 21 hold disability codes 1 to 16.
            For row = 6 To 21
                disabilitycd = row - 5

                For col = 2 To 9
                    ' Reset before each read so the test below starts from Nothing for every cell.
                    savevalue = Nothing

                    ' Columns come in pairs per level; for example column 4 gives col - 2 = 2, so
                    ' level 6, and the even offset gives gender 1.
                    Select Case col - 2
                        Case 0, 1
                            levelcd = 5
                        Case 2, 3
                            levelcd = 6
                        Case 4, 5
                            levelcd = 7
                        Case 6, 7
                            levelcd = 8
                    End Select

                    Select Case col - 2
                        Case 0, 2, 4, 6
                            gendercd = 1
                        Case 1, 3, 5, 7
                            gendercd = 2
                    End Select

                    ' For example, level 7, gender 2, disability 3 is read from column 7, row 8.
                    gridSNE.GetText(col, row, savevalue)

                    ' Empty cells are skipped, so only entered counts are stored.
                    If (savevalue Is Nothing) = False Then
                        Dim cmdInsert As New ADODB.Command
                        cmdInsert.ActiveConnection = cn
                        cmdInsert.CommandText = "INSERT INTO tbl_Learner_Disability(NatEMIS,CaptureCD,ProvinceCD,DisabilityCD,LevelCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & disabilitycd & "," & levelcd & "," & gendercd & ",?," & gYear & ")"
                        ' The quantity is passed as a double parameter rather than joined into the
                        ' SQL text.
                        cmdInsert.Parameters.Append(cmdInsert.CreateParameter("Quantity", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, savevalue))
                        cmdInsert.Execute()
                    End If
                Next
            Next
            cn.CommitTrans()

            SaveLogData(g_user, g_usercode, "tbl_Learner_Disability", gEmisnumber, Now)
            ' Reached only after the commit, so the Save button returns to normal only on success.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmSNELearners2", Err.Description, "Save Data Routine", Err.Number)
        End Try

    End Sub

    Private Sub GetSNE()
        Dim levelOffset As Short
        On Error GoTo ErrorHandler
        Dim col As Short
        Dim row As Short

        Dim rs As Object = New Recordset
        Dim levelcd As Short
        ' Only levels above 4 are read, the same set that SaveSNE deletes and rewrites.
        rs.Open("SELECT * from tbl_Learner_disability where  CaptureCD = " & gcaptureCD & " and NatEMIS = " & gEmisnumber & " and levelcd > 4 and DataYear =" & gYear, cn)

        Do While Not rs.EOF
            ' DisabilityCD 1 maps to row 6, matching the loop in SaveSNE.
            row = rs.Fields("DisabilityCD").Value + 5

            levelcd = rs.Fields("LevelCD").Value

            ' Offsets invert the column layout of SaveSNE as col = gender + offset, so level 6
            ' gender 2 lands in column 5 and level 8 gender 2 in column 9.
            Select Case levelcd
                Case 5 : levelOffset = 1
                Case 6 : levelOffset = 3
                Case 7 : levelOffset = 5
                Case 8 : levelOffset = 7
            End Select

            col = rs.Fields("Gendercd").Value + levelOffset
            'populate grid from table
            gridSNE.SetText(col, row, rs("quantity"))

            rs.MoveNext()
        Loop
        rs.Close()
        Exit Sub

ErrorHandler:
        ErrorMessage("frmSNELearners2", Err.Description, "Get Data Routine", Err.Number)
    End Sub

    'disable columns that do not apply
    Private Sub GetColumns()

        Dim level As Short
        Dim rs As New Recordset


        ' Groups enrolment rows by level; a level counts as present whenever any row exists for
        ' it, since the summed Total is never read.
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        'only occurs if they go back and change load to zero

        If rs.EOF Then
            ' With no enrolment rows at all, saving is disabled, every level stays unmarked and
            ' all four column pairs are locked below.
            Dim strMessage As String
            strMessage = "You cannot continue as you have not entered your control totals in Question 2.3"
            UserMessage(strMessage)
            cmdSave.Enabled = False

        End If
        Do Until rs.EOF = True
            If rs.Fields("levelCD").Value > 4 Then
                ' vtotal serves as a per-level flag that the loop below checks and FormClosed
                ' resets.
                vtotal(rs.Fields("levelCD").Value) = 1
            End If
            rs.MoveNext()
        Loop
        rs.Close()

        'Check of enrolled levels that are zero and disable all controls in those rows
        For level = 5 To 8

            If vtotal(level) = 0 Then
                ' With BlockMode on, the colour and lock apply to the whole Col to Col2 block, over
                ' every row; it is switched off again so later settings hit single cells.
                gridSNE.BlockMode = True
                Select Case level - 5
                    Case 0
                        gridSNE.Col = 2 : gridSNE.Col2 = 3
                    Case 1
                        gridSNE.Col = 4 : gridSNE.Col2 = 5
                    Case 2
                        gridSNE.Col = 6 : gridSNE.Col2 = 7
                    Case 3
                        gridSNE.Col = 8 : gridSNE.Col2 = 9
                End Select
                ' Rows 1 to MaxRows cover the hidden header rows as well as the data rows.
                gridSNE.Row = 1 : gridSNE.Row2 = gridSNE.MaxRows
                gridSNE.BackColor = System.Drawing.SystemColors.Control
                gridSNE.Lock = True
                gridSNE.BlockMode = False
            End If
        Next
    End Sub

	Private Sub gridSNE_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridSNE.KeyPressEvent
        ' Any keypress marks the grid as unsaved; SaveSNE restores the colour after a successful
        ' commit.
        cmdSave.BackColor = System.Drawing.Color.Yellow
	End Sub
	
End Class
