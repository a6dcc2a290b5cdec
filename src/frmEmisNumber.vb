' Changes a centre's EMIS number. On save, it first checks that the new number is not already in
' tbl_General_Information, then rewrites natemis from the original number to the new one in a
' fixed list of tables through UpdateTable, all in one transaction. UpdateTable reads both numbers
' from the form's text boxes on every call. After a commit, it calls Getgeneral on
' frmDataCaptured, sets gEmisnumber to 0 and closes; on any exception it rolls back only if a
' transaction is open.
Imports ADODB
Public Class frmEmisNumber
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Dispose()
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim rstCentre As Recordset
		Dim inTrans As Boolean
        Try
            rstCentre = New ADODB.Recordset
            Dim cmdCheck As New ADODB.Command
            cmdCheck.ActiveConnection = cn
            cmdCheck.CommandText = "Select NatEMIS from tbl_General_Information where natemis = ?"
            ' CDbl throws on empty or non-numeric text, so such input goes to the Catch before any
            ' transaction starts.
            cmdCheck.Parameters.Append(cmdCheck.CreateParameter("natemis", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(Me.txtNewEMIS.Text)))
            rstCentre.Open(cmdCheck, , CursorTypeEnum.adOpenUnspecified, LockTypeEnum.adLockUnspecified)

            ' Any matching row means the number is taken, so the box is cleared and nothing is
            ' written. Entering the original number itself also lands here, because that centre's
            ' own row matches.
            If Not rstCentre.EOF Then
                Dim msg As String = "You already have a centre with the EMIS number " & Me.txtNewEMIS.Text & " and cannot use this number again. " & "Please enter another valid EMIS number."
                UserMessage(msg)
                txtNewEMIS.Text = ""
                rstCentre.Close()
                Exit Sub
            End If
            rstCentre.Close()



            ' Every listed table has its natemis rows moved from the original number to the new
            ' one. A table left off this list keeps the old number. They change as one: a failure
            ' part way rolls back the tables already moved.
            cn.BeginTrans()
            ' The flag is set only after BeginTrans succeeds, so the Catch never rolls back a
            ' transaction that was not begun.
            inTrans = True
            UpdateTable("tbl_General_Information")
            UpdateTable("tbl_staffcount")
            UpdateTable("tbl_Educator_Information")
            UpdateTable("tbl_Educator_QualificationTypes")
            UpdateTable("tbl_Educator_Training")
            UpdateTable("tbl_Annual_Fee")
            UpdateTable("tbl_CentreManagement")
            UpdateTable("tbl_Duration_Operational")
            UpdateTable("tbl_Learner_AgeEnrolment")
            UpdateTable("tbl_Learner_AgePromotion")
            UpdateTable("tbl_Learner_Disability")
            UpdateTable("tbl_Learner_Enrolled")
            UpdateTable("tbl_Learner_FirstTime_Enrolment")
            UpdateTable("tbl_Learner_Language")
            UpdateTable("tbl_Learner_LearningLanguage")
            UpdateTable("tbl_Learner_LearningProgramme")
            UpdateTable("tbl_Learner_EmploymentStatus")
            UpdateTable("tbl_Learner_OrdinarySchools")
            UpdateTable("tbl_Learner_Placement_Test")
            UpdateTable("tbl_Learner_Race")
            UpdateTable("tbl_Learner_Success")
            UpdateTable("tbl_Levels_Offered")
            UpdateTable("tbl_Time_Operational")
            UpdateTable("tbl_Learner_FETProgrammes")
            cn.CommitTrans()
            inTrans = False

            ' This runs after inTrans is reset, so an exception from here on is reported without a
            ' rollback.
            My.Forms.frmDataCaptured.Getgeneral()
            gEmisnumber = 0
            Me.Close()
        Catch ex As Exception
            If inTrans Then cn.RollbackTrans()
            ErrorMessage("frmEMISNumber", Err.Description, "Update EMIS number routine", Err.Number)
        End Try

	End Sub
	''' <summary>
	''' The table name goes into the SQL text while both numbers are passed as parameters. For
	''' example, original 1200 and new 3400 run "Update tbl_staffcount set natemis = ? where natemis
	''' = ?" with 3400 and 1200.
	''' </summary>
	Private Sub UpdateTable(ByRef vtable As String)
		Dim cmdUpdate As New ADODB.Command
		cmdUpdate.ActiveConnection = cn
		cmdUpdate.CommandText = "Update " & vtable & " set natemis = ? where natemis = ?"
		cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("newemis", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(Me.txtNewEMIS.Text)))
		cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("oldemis", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(Me.txtoriginalEMIS.Text)))
		cmdUpdate.Execute()
	End Sub

    Private Sub txtNewEMIS_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNewEMIS.KeyDown
        ' Any key press turns the save button yellow; nothing in this form sets the colour back.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub

End Class
