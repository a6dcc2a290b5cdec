' Shows a grid of promoted learners by age (rows) and level (columns) for the current school,
' capture and year, and writes it back to tbl_Learner_AgePromotion. On load, the grid is numbered,
' columns for levels without enrolment totals in tbl_Learner_Enrolled are locked, and saved
' quantities are filled in. Typing in the grid turns Save yellow and saving resets it. The
' navigation buttons leave the form only when CheckSaveButton agrees. Every query filters on the
' global EMIS number, capture code and data year.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class frmLearnerInfo5
	Inherits System.Windows.Forms.Form
	
	Dim rs As ADODB.Recordset
	''' <summary>
	''' Per-level flags set by GetColumns: 1 when tbl_Learner_Enrolled has rows for that level,
	''' otherwise 0. Only indexes 1 to 4 are read back.
	''' </summary>
	Dim vtotal(5) As Short
	
	Private Sub frmLearnerInfo5_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
		' Grid rows 1 and 2 carry a heading that appears only on the printed sheet. Load hides
		' them after filling them, and the print routine shows them around PrintSheet.
		gridpromoted.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridpromoted.SetText(1, 2, "Learner Information")

		OpenCon()
        Call NumberYear(gridpromoted)
		' GetColumns runs before GetLearnersPromoted, so which columns are locked depends only on
		' enrolment totals, not on saved promotion data.
		GetColumns()
		GetLearnersPromoted()
        gridpromoted.Row = 2
        gridpromoted.RowHidden = True
        gridpromoted.Row = 1
        gridpromoted.RowHidden = True
	End Sub
	
	Private Sub frmLearnerInfo5_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim i As Short
		' Clears the level flags set by GetColumns before the connection is closed.
		For i = 1 To 4
			vtotal(i) = 0
		Next 
		CloseCon()
	End Sub
	
	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		SavelearnersPromoted()
	End Sub
	
	Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
		' Leaving disposes the form, so each button first calls CheckSaveButton with the Save
		' button, whose yellow colour marks unsaved typing.
		If CheckSaveButton(cmdSave, Me) = True Then
			frmLearnerInfo5_2.Show()
			Me.Dispose()
		End If
	End Sub
	
	Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
		If CheckSaveButton(cmdSave, Me) = True Then
			frmLearnerInfo4.Show()
			Me.Dispose()
		End If
	End Sub
	
	Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
		If CheckSaveButton(cmdSave, Me) = True Then
			Me.Dispose()
        End If
    End Sub
   
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim response As DialogResult
        Try

            Dim PrintDocument As New System.Drawing.Printing.PrintDocument
            Dim PrintDialog As New PrintDialog
            PrintDialog.Document = PrintDocument
            If (PrintDialog.ShowDialog = System.Windows.Forms.DialogResult.OK) Then

                ' The heading rows are unhidden only for the printout, then hidden again so the
                ' on-screen grid keeps its layout.
                gridpromoted.Row = 1
                gridpromoted.RowHidden = False
                gridpromoted.Row = 2
                gridpromoted.RowHidden = False
                gridpromoted.PrintSheet()
                gridpromoted.Row = 1
                gridpromoted.RowHidden = True
                gridpromoted.Row = 2
                gridpromoted.RowHidden = True
            ElseIf (response = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub
	
	''' <summary>
	''' Grid row r holds age r + 8 and grid column c holds level c - 1. For example, row 7, column 2
	''' saves age 15, level 1. Gender is always 1 here because col - 2 is between 0 and 3.
	''' </summary>
	Private Sub SavelearnersPromoted()
		Dim age As Object
		Dim gender As Object
		Dim row As Short
		Dim qty As Object
		Dim levelcd As Object
		Dim col As Short
		
		
		On Error GoTo ErrorHandler
		
		
		'*************DELETE BEFORE SAVING***********************************
		cn.Execute("Delete from tbl_Learner_AgePromotion Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and gendercd = 1 and DataYear =" & gYear)
		'*********************************************************************
		For row = 7 To 48
			age = row + 8
			For col = 2 To 5
				qty = Nothing
				gender = 0
				If (col - 2) >= 0 And (col - 2) <= 7 Then
					gender = 1
				End If
				levelcd = col - 1
				gridpromoted.GetText(col, row, qty)
				' Empty cells return Nothing and are skipped, so no rows are written for them.
				If Not qty Is Nothing Then
					Dim cmd As New ADODB.Command
					cmd.ActiveConnection = cn
					cmd.CommandText = "INSERT INTO tbl_Learner_AgePromotion(NatEMIS,CaptureCD,ProvinceCD,Age,levelCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & age & "," & levelcd & "," & gender & ",?," & gYear & ")"
					' Only the quantity goes through a parameter, as adDouble. The other values
					' are concatenated into the SQL text.
					cmd.Parameters.Append(cmd.CreateParameter("Quantity", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , qty))
					cmd.Execute()
				End If
			Next 
			
		Next 
		' Resetting the colour from yellow marks the grid as saved.
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Call SaveLogData(g_user, g_usercode, "tbl_Learner_AgePromotion", gEmisnumber, Now)

		Exit Sub

ErrorHandler: 
        ErrorMessage("frmLearnerInfo5", Err.Description, "SaveAgeSNEFemale Routine", Err.Number)
	End Sub
	
	
	Private Sub GetLearnersPromoted()
		
		Dim col As Short
		Dim row As Short
		
		On Error GoTo ErrorHandler
		
		rs = New ADODB.Recordset
		
		' Only gender 1 rows are read, matching what the save writes.
		rs.Open("SELECT * from tbl_Learner_AgePromotion Where  NatEMIS = " & gEmisnumber & " and gendercd = 1 and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
		Do While Not rs.EOF
			
			' col is the grid column (level + 1) and row the grid row (age - 8), the reverse of the
			' save mapping.
			col = rs.Fields("LevelCD").Value + 1
			row = rs.Fields("Age").Value - 8
			
			gridpromoted.SetText(col, row, rs.Fields("Quantity").Value)
			rs.MoveNext()
		Loop 
		rs.Close()
		
		Exit Sub
		
ErrorHandler: 
        ErrorMessage("frmLearnerInfo5", Err.Description, "Get Data Routine", Err.Number)
	End Sub
    Private Sub GetColumns()
        Dim col As Short
        Dim rs As New ADODB.Recordset

        ' Totals are grouped per level, so a level with no enrolment rows gets no row here and
        ' keeps flag 0.
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        ' With no enrolment totals at all, Save is disabled and every level column ends up locked.
        If rs.EOF Then
            Dim msg As String
            msg = "You cannot continue as you have not entered your control totals in Question 2.3"
            UserMessage(msg)
            cmdSave.Enabled = False
        End If
        Do While Not rs.EOF
            If rs.Fields("levelCD").Value < 5 Then
                vtotal(rs.Fields("levelCD").Value) = 1
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        ' Example: if only levels 1 and 3 have totals, grid columns 3 and 5 (levels 2 and 4) are
        ' locked and greyed.
        For col = 1 To 4
            If vtotal(col) = 0 Then
                gridpromoted.Col = col + 1
                gridpromoted.Lock = True
                gridpromoted.BackColor = System.Drawing.SystemColors.Control
            End If
        Next
    End Sub
	
	Private Sub gridpromoted_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridpromoted.KeyPressEvent
		' Any key press in the grid marks the form as having unsaved changes.
		Me.cmdSave.BackColor = System.Drawing.Color.Yellow
	End Sub
	
End Class
