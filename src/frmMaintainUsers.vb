Imports ADODB
''' <summary>
''' Adds a user, or changes the name and password of the user that frmUsers hands in through
''' UserName and SaveID. The password is stored encoded with the user's code, as the login reads it.
''' </summary>
Public Class frmMaintainUsers

    ''' <summary>
    ''' The caller sets this before the form is shown, and Load copies it into the name box.
    ''' FormClosed clears it, so it must be set again before each edit.
    ''' </summary>
    Public UserName As String = ""
    ''' <summary>
    ''' Zero means a new user. Any other value is the usercode of the user being edited, and it then
    ''' also serves as the key that encodes that user's password.
    ''' </summary>
    Public SaveID As Integer

    Private Sub frmMaintainUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUserName.Text = UserName
        ' The password boxes always start empty, so even a change of name alone needs the password
        ' typed again, since the Update below always writes it.
        txtPassword.Text = ""
        txtConfirm.Text = ""
        Me.Text = If(SaveID = 0, "Add User", "Edit User")
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The name is checked after trimming but the password as typed, so a password made
            ' only of spaces gets past this check.
            If Trim(txtUserName.Text) = "" Or txtPassword.Text = "" Then
                UserMessage("Please enter the user name and password.")
                Exit Sub
            End If
            If txtPassword.Text <> txtConfirm.Text Then
                UserMessage("The password and its confirmation do not match.")
                Exit Sub
            End If

            OpenCon()
            Dim rs As New Recordset
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = cn
            ' The search leaves out the user's own code, so an edit that keeps its name does not
            ' match itself and get refused.
            cmd.CommandText = "Select usercode from GlobalSec where username = ? and usercode <> ?"
            cmd.Parameters.Append(cmd.CreateParameter("username", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Trim(txtUserName.Text)))
            cmd.Parameters.Append(cmd.CreateParameter("usercode", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , SaveID))
            rs.Open(cmd)
            If Not rs.EOF Then
                rs.Close()
                UserMessage("A user with this name already exists.")
                Exit Sub
            End If
            rs.Close()

            Dim code As Integer = SaveID
            If SaveID = 0 Then
                rs.Open("Select Max(usercode) AS MaxCode from GlobalSec", cn)
                ' A new code is one more than the highest stored, or 1 on an empty table. With
                ' codes 1, 2 and 5 stored, the new user gets 6.
                code = If(IsDBNull(rs.Fields("MaxCode").Value), 1, rs.Fields("MaxCode").Value + 1)
                rs.Close()
            End If
            ' What password holds after Encode_Decode_Password is what the save stores. The key is
            ' the user's code, so the stored text belongs with that usercode.
            Dim password As String = txtPassword.Text
            Dim key As Integer = code
            Encode_Decode_Password(password, key)

            Dim save As New ADODB.Command
            save.ActiveConnection = cn
            If SaveID = 0 Then
                ' A new user starts with SystemAdmin and SystemUser False and CaptureID 0. The ?
                ' values are bound in order (name, password, code), and the Update keeps that
                ' order with code in its Where.
                save.CommandText = "Insert into GlobalSec(UserName,UserPassword,UserCode,SystemAdmin,SystemUser,CaptureID) values (?,?,?,False,False,0)"
            Else
                save.CommandText = "Update GlobalSec set UserName = ?, UserPassword = ? where UserCode = ?"
            End If
            save.Parameters.Append(save.CreateParameter("username", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Trim(txtUserName.Text)))
            save.Parameters.Append(save.CreateParameter("userpassword", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, password))
            save.Parameters.Append(save.CreateParameter("usercode", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , code))
            save.Execute()

            ' The list on frmUsers is reloaded before this form closes, so the saved change shows
            ' there.
            frmUsers.LoadUsers()
            UserMessage("Your data has been saved.")
            Me.Close()
        Catch ex As Exception
            ErrorMessage("frmMaintainUsers", Err.Description, "Save user Button", Err.Number)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmMaintainUsers_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The next Add starts empty.
        UserName = ""
        SaveID = 0
    End Sub
End Class
