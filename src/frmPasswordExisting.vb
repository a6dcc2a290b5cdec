Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' Login dialog that checks a user name and password against the globalsec table over the shared
''' ADODB connection cn, then opens the school selection form. OK runs validation first and counts
''' failed password checks in failedLogins. Once three checks have failed, the next accepted click
''' shows a message and closes the form. A successful check stores the user's code, capture ID and
''' name in globals, closes the connection and hands over to frmSelectSchool. Cancel exits the
''' application.
''' </summary>
Public Class frmPasswordExisting
	Inherits System.Windows.Forms.Form
	
    Dim rs As Recordset
    ''' <summary>
    ''' Incremented only when CheckUserPassword returns False, which includes an exception that
    ''' leaves its default False; never reset while the form is open.
    ''' </summary>
    Dim failedLogins As Short
	
    Private Sub frmPasswordExisting_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen's working area; the division gives a Double that
        ' Option Strict Off converts to an integer position.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        OpenCon()
    End Sub

    Private Sub cmdDisclaimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisclaimer.Click
        frmAbout.ShowDialog()
    End Sub
	
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		System.Windows.Forms.Application.Exit()
	End Sub
	
	
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If validation() = True Then
                ' Checked before the credentials, so after three failures the fourth accepted
                ' click closes the form instead of checking again.
                If failedLogins = 3 Then
                    UserMessage("You do not have the correct passwords")
                    Close()
                    Exit Sub
                End If

                frmSelectDatabase.GetRegistry()
                OpenCon()
                ' On failure the connection opened above stays open and the form remains for
                ' another attempt.
                If CheckUserPassword() = False Then failedLogins += 1 : Exit Sub
                g_user = txtUser.Text
                CloseCon()
                Me.Close()
                frmSelectSchool.Show()
            End If

            Exit Sub
        Catch ex As Exception
            ErrorMessage("frmPasswordExisting", ex.ToString(), "CheckUserPassword Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Function validation() As Boolean
        Dim ctl As New System.Windows.Forms.TextBox
        Dim str1 As String

        ' The password is checked first, so an empty password is reported even when the user name
        ' is also empty.
        validation = True
        str1 = ""

        If Trim(txtUserPassword.Text) = "" Then
            UserMessage("Please enter your user password.")
            ctl = txtUserPassword
            validation = False
        Else
            If Trim(txtUser.Text) = "" Then
                UserMessage("Please enter your user name.")
                ctl = txtUser
                validation = False
            End If

            If validation = False Then
                ctl.Focus()
                UserMessage(str1)
            End If
        End If

        Exit Function
    End Function

    Private Function CheckUserPassword() As Boolean
        Dim mypassword As String
        Dim UserCode As Integer
        Dim cmdLogin As ADODB.Command

        Try
            rs = New ADODB.Recordset
            cmdLogin = New ADODB.Command
            cmdLogin.ActiveConnection = cn
            cmdLogin.CommandText = "select usercode,userpassword,captureID from globalsec where username = ?"
            ' The user name binds to the ? placeholder as a wide string of up to 255 characters.
            cmdLogin.Parameters.Append(cmdLogin.CreateParameter("username", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, txtUser.Text))
            rs.Open(cmdLogin)

            If Not rs.EOF Then

                mypassword = rs.Fields("userpassword").Value

                ' These globals are set before the password comparison; a mismatch resets
                ' g_usercode to 0 but gcaptureCD keeps the fetched value.
                g_usercode = rs.Fields("usercode").Value
                gcaptureCD = rs.Fields("CaptureID").Value

                UserCode = rs.Fields("usercode").Value
                ' The stored password goes with the user code to Encode_Decode_Password, and the
                ' comparison below uses mypassword afterwards, untrimmed and case-sensitive.
                Call Encode_Decode_Password(mypassword, UserCode)
                If txtUserPassword.Text <> mypassword Then
                    UserMessage("You have not entered a valid user login.")
                    CheckUserPassword = False
                    g_usercode = 0
                    rs.Close()
                    Me.txtUserPassword.Text = ""
                    Me.txtUser.Text = ""
                    Exit Function
                End If

                CheckUserPassword = True
            Else
                UserMessage("You have not entered a valid user login.")
                CheckUserPassword = False
                rs.Close()
                Me.txtUser.Text = ""
                Me.txtUserPassword.Text = ""
            End If

            Exit Function
        Catch ex As Exception
            ErrorMessage("frmPasswordExisting", Err.Description, "CheckUserPassword Routine", Err.Number)
            Exit Function
        End Try
    End Function

    Private Sub frmPasswordExisting_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub
End Class
