' Captures learner placement counts by learning area and level, and ordinary-school counts by
' grade and gender, in one spreadsheet grid that is read from and written to the shared ADODB
' connection. On load the form opens the connection, locks the level columns that have no enrolled
' totals, and then fills the grid from the two tables. On save it rewrites the placement rows
' first and goes on to the ordinary-school rows only if that succeeds. Each save deletes the
' school's rows for the current capture and year and reinserts every non-empty cell inside a
' transaction. Typing in the grid turns the save button yellow, and the navigation buttons leave
' only when CheckSaveButton returns True.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class frmLearnerInfo10
	Inherits System.Windows.Forms.Form
	Dim rs As Recordset
	''' <summary>
	''' Indexed by LevelCD 1 to 4, where a 1 marks a level that has enrolled learners, so its
	''' placement column stays editable; GetColumns fills it and the FormClosed handler clears it.
	''' </summary>
	Dim vtotal(9) As Short
	Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
		If CheckSaveButton(cmdSave, Me) = True Then Me.Dispose()
	End Sub

	Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
		' The next form opens only when CheckSaveButton returns True; otherwise the user stays on
		' this page.
		If CheckSaveButton(cmdSave, Me) = True Then
			frmLearnerInfo11_2.Show()
			Me.Dispose()
		End If

	End Sub

	Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
		If CheckSaveButton(cmdSave, Me) = True Then
			frmLearner9_1.Show()
			Me.Dispose()
		End If
	End Sub

	Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
		'prints the page
		Dim result As DialogResult
		Try


			Dim doc As New System.Drawing.Printing.PrintDocument
			Dim prt As New PrintDialog
			prt.Document = doc

			If prt.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				' Rows 1 and 2 hold the EMIS number and title set on load; they are shown only for
				' the printout and hidden again so the on-screen grid starts at the question rows.
				gridPlacement.Row = 1 'Unhides header ol grid before printing
				gridPlacement.RowHidden = False
				gridPlacement.Row = 2 'Unhides header ol grid before printing
				gridPlacement.RowHidden = False
				gridPlacement.PrintSheet()
				gridPlacement.Row = 1 'Hides header of grid after printing
				gridPlacement.RowHidden = True
				gridPlacement.Row = 2 'Hides header of grid after printing
				gridPlacement.RowHidden = True
			ElseIf result = DialogResult.Cancel Then
				Exit Sub
			End If
		Catch eh As Exception
			ErrorMessage("frmLearnerInfo10", Err.Description, "Print Routine", Err.Number)
		End Try

	End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Dim ctrl As Object = Nothing
		' Column 7, row 3 holds the answer to Question 3.11, which GetPlacement sets to 1 when
		' stored placement rows have a quantity and to 2 when there are none.
		gridPlacement.GetText(7, 3, ctrl)
		If ctrl Is Nothing Then
			If Val(ctrl) = 0 Then
				UserMessage("Please complete Question 3.11 to continue")
				Exit Sub
			End If
		End If
		' Placement is saved first, and a failed save returns here so the ordinary-school rows are
		' left untouched.
		If Not SavePlacement() Then Exit Sub
		SaveMainstream()
	End Sub

	Private Sub frmLearnerInfo10_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
		Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
		Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
		'populates header off grid
		gridPlacement.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
		gridPlacement.SetText(1, 2, "Learner Information")
		' Order matters: the connection must be open before GetColumns locks columns, and both
		' loaders then write into the grid.
		OpenCon()
		GetColumns()
		GetPlacement()
		GetMainstream()
		gridPlacement.Row = 1 'Hides header of grid
		gridPlacement.RowHidden = True
		gridPlacement.Row = 2 'Hides header of grid
		gridPlacement.RowHidden = True
		gridPlacement.Height = 546
	End Sub


	Private Function SavePlacement() As Boolean
		Dim x As Object
		Dim b As Short
		Dim levelcd As Short
		Dim learningareacd As Short
		Dim rownum As Short
		Try
			' The delete and the reinserts share one transaction, so any failure rolls back to the
			' rows stored before the save.
			cn.BeginTrans()
			cn.Execute("Delete from tbl_Learner_Placement_Test Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
			' Grid rows 6 to 23 map to LearningAreaCD 1 to 18, and columns 3 to 6 map to LevelCD 1
			' to 4; for example, row 8, column 4 is area 3, level 2.
			For rownum = 6 To 23
				learningareacd = rownum - 5
				For b = 3 To 6
					x = Nothing
					levelcd = b - 2
					gridPlacement.GetText(b, rownum, x)
					' Empty cells insert nothing, so they reload as blank. The quantity is bound
					' as a parameter through CDbl, so non-numeric text throws and the whole save
					' rolls back.
					If x IsNot Nothing Then
						Dim cmd As New ADODB.Command
						cmd.ActiveConnection = cn
						cmd.CommandText = "INSERT INTO tbl_Learner_Placement_Test(NatEMIS,ProvinceCD,captureCD,LearningAreaCD,LevelCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gProvCD & "," & gcaptureCD & "," & learningareacd & "," & levelcd & ",?," & gYear & ")"
						cmd.Parameters.Append(cmd.CreateParameter("Quantity", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(x)))
						cmd.Execute()
					End If
				Next b
			Next rownum
			cn.CommitTrans()
			SaveLogData(g_user, g_usercode, "tbl_Learner_Placement", gEmisnumber, Now)
			Return True
		Catch saveerror As Exception
			cn.RollbackTrans()
			ErrorMessage("frmLearnerInfo", Err.Description, "Save Placement Data Routine", Err.Number)
			Return False
		End Try
	End Function

	Private Sub GetPlacement()
		Dim x As Short
		Dim y As Short
		Try
			rs = New Recordset
			rs.Open("SELECT * from tbl_Learner_Placement_Test Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
			' With no stored rows, the 3.11 cell is set to 2; any row with a non-empty quantity
			' sets it to 1.
			If rs.EOF Then gridPlacement.SetText(7, 3, 2)
			While rs.EOF = False
				' Reverses the SavePlacement mapping: area 3, level 1 lands in row 8, column 3.
				y = Val(rs("learningAreaCD").Value) + 5
				x = CShort(rs.Fields("LevelCD").Value + 2)
				gridPlacement.SetText(x, y, rs("Quantity").Value)
				If Len(rs("Quantity").Value) <> 0 Then gridPlacement.SetText(7, 3, 1)
				rs.MoveNext()
			End While
			rs.Close()
		Catch geterror As Exception
			ErrorMessage("frmLearnerInfo10", Err.Description, "GetPlacement Routine", Err.Number)
		Exit Sub
		End Try
	End Sub

	Private Sub SaveMainstream()
		Dim x As Object
		Dim gradecd As Short
		Dim b As Short
		Dim gendercd As Short
		Dim rownum As Short
		Try
			cn.BeginTrans()
			cn.Execute("Delete from tbl_Learner_OrdinarySchools Where NatEMIS = " & gEmisnumber & " and CaptureCD =" & gcaptureCD & " and DataYear =" & gYear)
			' Rows 28 to 32 hold grades 8 to 12, and columns 4 and 5 hold GenderCD 1 and 2.
			For rownum = 28 To 32
				Select Case rownum
					Case 28
						gradecd = 8
					Case 29
						gradecd = 9
					Case 30
						gradecd = 10
					Case 31
						gradecd = 11
					Case 32
						gradecd = 12
				End Select
				For b = 4 To 5
					x = Nothing
					gendercd = b - 3
					gridPlacement.GetText(b, rownum, x)
					If x IsNot Nothing Then
						Dim cmd As New ADODB.Command
						cmd.ActiveConnection = cn
						cmd.CommandText = "INSERT INTO tbl_Learner_OrdinarySchools(NatEMIS,CaptureCD,ProvinceCD,GradeCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & ",'" & gcaptureCD & "'," & gProvCD & "," & gradecd & "," & gendercd & ",?," & gYear & ")"
						cmd.Parameters.Append(cmd.CreateParameter("Quantity", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(x)))
						cmd.Execute()
					End If
				Next b
			Next rownum
			cn.CommitTrans()
			' The button colour resets only after this second commit, so a failure in either save
			' leaves it marked as unsaved.
			cmdSave.BackColor = System.Drawing.SystemColors.Control
			SaveLogData(g_user, g_usercode, "tbl_Learner_OrdinarySchools", gEmisnumber, Now)
		Catch saveerror As Exception
			cn.RollbackTrans()
			ErrorMessage("frmLearnerInfo10", Err.Description, "Save Ordinary Schools Data Routine", Err.Number)
			Exit Sub
		End Try
	End Sub

	Private Sub GetMainstream()
		Dim rownum As Short
		Dim y As Object
		Try
			rs = New Recordset
			rs.Open("SELECT * from  tbl_Learner_OrdinarySchools Where NatEMIS = " & gEmisnumber & " and CaptureCD =" & gcaptureCD & " and DataYear =" & gYear, cn)
			While rs.EOF = False
				y = rs.Fields("GradeCD").Value
				' Maps grades 8 to 12 back to rows 28 to 32, matching SaveMainstream.
				Select Case y
					Case 8
						rownum = 28
					Case 9
						rownum = 29
					Case 10
						rownum = 30
					Case 11
						rownum = 31
					Case 12
						rownum = 32
				End Select
				' GenderCD 1 or 2 becomes column 4 or 5.
				Dim x As Short = rs("Gendercd").Value + 3
				
				gridPlacement.SetText(x, rownum, rs("Quantity").Value)
				rs.MoveNext()
			End While
			rs.Close()
		Catch geterror As Exception
			ErrorMessage("frmLearnerInfo10", Err.Description, "Get Data Routine", Err.Number)
			Exit Sub
		End Try
	End Sub

	Private Sub frmLearnerInfo10_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim x As Short
		' Only slots 1 to 4 are cleared, the same range GetColumns can set.
		For x = 1 To 4
			vtotal(x) = 0
		Next
		CloseCon()
	End Sub
	Private Sub GetColumns()
		Dim x As Short
		Dim y As Short
		Dim rs As New Recordset
		' Sums enrolled quantity per level for this school, capture and year, giving the control
		' totals from Question 2.3.
		rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
		' With no enrolled totals, saving is disabled, but the grid still loads existing data.
		If rs.EOF = True Then
			UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
			cmdSave.Enabled = False
		End If

		While rs.EOF = False
			' Only levels below 5 have placement columns, so higher levels are ignored.
			If rs("levelCD").Value < 5 Then
				vtotal(rs("levelCD").Value) = 1
			End If
			rs.MoveNext()
		End While
		rs.Close()
		' A level with no enrolled total has its column locked and greyed over all 18
		' learning-area rows; for example, no level-2 total locks column 4 from row 6 to row 23.
		For y = 6 To 23
			For x = 1 To 4
				If vtotal(x) = 0 Then
					gridPlacement.Row = y
					gridPlacement.Col = x + 2
					gridPlacement.Lock = True
					gridPlacement.BackColor = System.Drawing.SystemColors.Control

				End If
			Next x
		Next y
		gridPlacement.Row = 3
		gridPlacement.Col = 6
		gridPlacement.Lock = False
		gridPlacement.BackColor = Color.White
    End Sub

    Private Sub gridPlacement_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridPlacement.KeyPressEvent
        ' Any key press in the grid marks unsaved changes; SaveMainstream resets the colour after
        ' a successful save.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub
End Class
