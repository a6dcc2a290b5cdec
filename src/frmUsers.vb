Option Strict Off
Option Explicit On
Imports ADODB
Public Class frmUsers
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by every method below; each one assigns a new Recordset here, opens it on
    ''' ModDatabaseConnection.cn and closes it before returning on the normal path.
    ''' </summary>
    Dim rs As Recordset

    Private Sub frmUsers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form on the primary screen's working area; the division gives a Double,
        ' which Option Strict Off lets pass into the integer Left and Top.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        ' Users are loaded first and txtSel is emptied before the rights tree is built, so the
        ' rights list starts with no user selected.
        LoadUsers()

        txtSel.Text = ""

        LoadRights()

    End Sub


    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' Clearing txtSel makes cmdSave refuse to save until a user is selected again.
        txtSel.Text = ""
        frmMaintainUsers.ShowDialog()


    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If tvUsers.SelectedNode Is Nothing Then Exit Sub
            Dim node As TreeNode = tvUsers.SelectedNode
            Dim userCode, encodedpassword As String
            Dim secid As Integer
            ' Node names are "K" followed by usercode (see LoadUsers), so dropping the first
            ' character gives the code, for example "K15" becomes "15".
            userCode = Mid(node.Name, 2, Len(node.Name))
            rs = New Recordset
            ' secid receives the usercode read back from GlobalSec; if no row matches, it stays 0.
            rs.Open("Select usercode from globalsec where Usercode = " & userCode, ModDatabaseConnection.cn)
            If Not rs.EOF Then
                secid = rs.Fields("usercode").value
            End If
            rs.Close()

            encodedpassword = InputBox("Please enter this user's password", "Security")
            ' An empty entry, including a cancelled InputBox, ends the edit without a message.
            If Len(encodedpassword) = 0 Then Exit Sub
            ' The typed text and secid go to Encode_Decode_Password, and the result is compared
            ' with node.Tag, which LoadUsers filled from the userpassword column.
            Encode_Decode_Password(encodedpassword, secid)

            If encodedpassword = node.Tag Then
                With frmMaintainUsers
                    .UserName = node.Text
                    ' userCode is the numeric text taken from the node name, so CInt turns it into
                    ' the id passed to frmMaintainUsers.
                    .SaveID = CInt(userCode)
                    .ShowDialog()
                End With
            Else
                UserMessage("This is not the correct password.")
            End If


            txtSel.Text = ""

        Catch ex As Exception
            ErrorMessage("frmLearnerInfo1", Err.Description, "cmdEdit Button", Err.Number)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' txtSel is set only by tvUsers_AfterSelect, so both checks together require a user
            ' that has actually been selected.
            If txtSel.Text = "" Or tvUsers.SelectedNode Is Nothing Then
                UserMessage("Please select a user.")
                Exit Sub
            End If
            Dim ctr As Short
            Dim vnode As TreeNode
            vnode = tvUsers.SelectedNode

            ' For the Administrator, the Admin right (node 0) is forced back on and the save
            ' continues with it set.
            If vnode.Text = "Administrator" Then
                If Not tvwrights.Nodes(0).Checked Then
                    UserMessage("The administrator must have system administration rights.")
                    tvwrights.Nodes(0).Checked = True
                End If
            End If


            rs = New Recordset
            ' The row must match both the displayed name and the code taken from the node key; the
            ' static cursor with optimistic locking allows the fields to be assigned and updated.
            rs.Open("select * from GlobalSec where username ='" & safesql(vnode.Text) & "' and usercode = " & ListItemKeyToId(vnode.Name), ModDatabaseConnection.cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' Single and Double capture are exclusive; this check runs after the recordset is
            ' opened and leaves without writing anything.
            If tvwrights.Nodes("SingleCapture").Checked And tvwrights.Nodes("DoubleCapture").Checked Then
                UserMessage("Only one capture ID can be activated at a time." & "Please make your selection before saving.")
                Exit Sub

            End If

            With rs
                ' Fields are addressed by ordinal position in "select *", so this depends on
                ' GlobalSec's column order. Pass 1 writes Admin (node 0) to field 3, pass 2 writes
                ' User (node 1) to field 4, and pass 3 writes field 5 as 0, 1 (single) or 2
                ' (double).
                For ctr = 1 To 3
                    Select Case ctr
                        Case 1, 2
                            If tvwrights.Nodes(ctr - 1).Checked Then
                                .Fields(ctr + 2).value = True
                            Else
                                .Fields(ctr + 2).value = False
                            End If
                        Case 3
                            .Fields(ctr + 2).value = 0
                            If tvwrights.Nodes("SingleCapture").Checked Then .Fields(ctr + 2).value = 1
                            If tvwrights.Nodes("DoubleCapture").Checked Then .Fields(ctr + 2).value = 2
                    End Select
                Next
                .Update()
            End With
            rs.Close()

            ' Clears the yellow unsaved-changes marker that tvwrights_AfterCheck sets.
            cmdSave.BackColor = SystemColors.Control

            UserMessage("Your data has been saved.")

        Catch ex As Exception
            ErrorMessage("frmUsers", Err.Description, "Save user Button", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Dim node As TreeNode = tvUsers.SelectedNode
            txtSel.Text = ""
            If node Is Nothing Then Exit Sub
            If Not tvUsers.SelectedNode.Parent Is Nothing Then
                UserMessage("You must click on a user to change the password.")
                Exit Sub
            End If

            ' The Administrator, National and the logged-in user (g_user) are refused by their
            ' display text before the user is asked to confirm.
            If tvUsers.SelectedNode.Text = "Administrator" Then
                UserMessage("You cannot delete the administrator.")
                Exit Sub
            End If
            If tvUsers.SelectedNode.Text = "National" Then
                UserMessage("You cannot delete the National User.")
                Exit Sub
            End If
            If tvUsers.SelectedNode.Text = g_user Then
                UserMessage("You cannot delete the user that is currently logged in:")
                Exit Sub
            End If

            If Not UserQuestion("Are you sure you want to delete User: " & node.Text & "?") Then Exit Sub
            ' The delete matches both name and code. Afterwards LoadRights clears every checkbox
            ' and LoadUsers rebuilds the tree from the remaining rows.
            ModDatabaseConnection.cn.Execute("Delete * from GlobalSec where username = '" & safesql(node.Text) & "' and Usercode = " & ListItemKeyToId(node.Name))
            LoadRights()
            LoadUsers()


        Catch ex As Exception
            ErrorMessage("frmUsers", Err.Description, "Delete user Button", Err.Number)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDone.Click

        ' The form closes only when CheckRights finds every GlobalSec row has a right and a
        ' capture ID.
        If Not CheckRights() Then
            Dim msg = "Maintain user dialog box cannot be closed." & "Please complete the user rights and click on done to continue."
            UserMessage(msg)
            Exit Sub

        End If
        Me.Close()

    End Sub

    Public Sub LoadUsers()
        Dim node As TreeNode

        Try
            ' The tree is cleared first, and OpenCon runs before the query so that cn is open.
            tvUsers.Nodes.Clear()
            OpenCon()

            tvUsers.ImageList = frmImages.ImageList1

            rs = New Recordset
            rs.Open("select UserName,userpassword,usercode from GlobalSec order by username", ModDatabaseConnection.cn)

            Do While Not rs.EOF

                ' The "Developers" row is skipped, so it can never be selected, edited or deleted
                ' from this form.
                If rs.Fields("username").value <> "Developers" Then
                    ' The key "K" & usercode is what ListItemKeyToId later strips; the Tag keeps
                    ' the stored userpassword value for the comparison in cmdEdit_Click.
                    node = tvUsers.Nodes.Add("K" & rs.Fields("usercode").value, rs.Fields("username").value, 8)
                    node.Tag = rs.Fields("userpassword").value
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmUsers", Err.Description, "LoadUsers Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Public Sub LoadRights()
        ' The order of the nodes matters: cmdSave_Click reads nodes 0 and 1 by index as Admin and
        ' User, while the string keys are used everywhere else. Hiding the tree during the rebuild
        ' avoids showing it part-built.
        tvwrights.Visible = False
        tvwrights.Nodes.Clear()
        tvwrights.Nodes.Add("Admin", "System Administration")
        tvwrights.Nodes.Add("User", "System User")
        tvwrights.Nodes.Add("SingleCapture", "Single Capture")
        tvwrights.Nodes.Add("DoubleCapture", "Double Capture")
        tvwrights.Visible = True

    End Sub

    Private Sub tvwrights_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The DoubleCapture node is expanded while it is checked and collapsed otherwise.
        If tvwrights.Nodes("DoubleCapture").Checked Then
            tvwrights.Nodes("DoubleCapture").Expand()
        Else
            tvwrights.Nodes("DoubleCapture").Collapse()
        End If
    End Sub

    Private Sub tvwrights_AfterCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs)
        Dim node As TreeNode
        node = eventArgs.Node

        ' Any change to a checkbox with no user selected only shows the message. Otherwise the
        ' save button turns yellow to show there are unsaved changes.
        If txtSel.Text = "" Then
            UserMessage("Please select a user before you assign rights.")
            Exit Sub
        Else
            cmdSave.BackColor = System.Drawing.Color.Yellow
        End If


    End Sub

    Private Sub tvUsers_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvUsers.AfterSelect
        Dim ctr As Short

        For ctr = 0 To tvwrights.Nodes.Count - 1
            tvwrights.Nodes(ctr).Checked = False
            tvwrights.Nodes(ctr).ForeColor = Color.Black
        Next

        For ctr = 0 To tvUsers.Nodes.Count - 1
            tvUsers.Nodes(ctr).ForeColor = Color.Black
        Next
        ' LoadRights rebuilds the rights nodes with no checks, and GetUserRights then checks only
        ' what the database holds. txtSel is updated after that.
        LoadRights()
        GetUserRights(ListItemKeyToId(tvUsers.SelectedNode.Name))
        txtSel.Text = tvUsers.SelectedNode.Text
    End Sub
    ''' <summary>
    ''' vid is given the string from ListItemKeyToId, which Option Strict Off converts to an
    ''' Integer. When no row matches, every right is left unchecked.
    ''' </summary>
    Private Sub GetUserRights(ByRef vid As Integer)
        Try
            OpenCon()
            rs = New Recordset
            rs.Open("Select * from globalsec where usercode = " & vid, ModDatabaseConnection.cn)
            If Not rs.EOF Then
                If rs.Fields("SystemAdmin").Value = True Then
                    tvwrights.Nodes("Admin").Checked = True
                    tvwrights.Nodes("Admin").ForeColor = Color.Blue
                End If
                If rs.Fields("SystemUser").Value = True Then
                    tvwrights.Nodes("User").Checked = True
                    tvwrights.Nodes("User").ForeColor = Color.Blue
                End If

                ' Rights loaded from the database are shown in blue. A CaptureID other than 1 or 2
                ' leaves both capture nodes unchecked.
                If rs.Fields("CaptureID").Value = 1 Then
                    tvwrights.Nodes("SingleCapture").Checked = True
                    tvwrights.Nodes("SingleCapture").ForeColor = Color.Blue
                End If

                If rs.Fields("CaptureID").Value = 2 Then
                    tvwrights.Nodes("DoubleCapture").Checked = True
                    tvwrights.Nodes("DoubleCapture").ForeColor = Color.Blue
                End If
            End If
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmUsers", Err.Description, "GetUserRights Routine", Err.Number)
            Exit Sub
        End Try

    End Sub
    Private Function CheckRights() As Boolean
        ' Nothing is False for a Boolean, so an empty table returns False.
        CheckRights = Nothing
        rs = New Recordset
        OpenCon()
        rs.Open("Select * from globalsec ", ModDatabaseConnection.cn)
        ' Every row counts, including Developers. The result stays True only while each row has
        ' SystemAdmin or SystemUser set and a captureID of at least 1. For example, a row with
        ' both flags False and captureID 2 returns False and stops the loop.
        Do While Not rs.EOF
            If (rs.Fields("systemadmin").value = True Or rs.Fields("systemUser").value = True) And rs.Fields("captureID").value >= 1 Then
                CheckRights = True
            Else
                CheckRights = False
                Exit Do
            End If

            rs.MoveNext()
        Loop
        rs.Close()

    End Function

    Public Function ListItemKeyToId(ByVal Key As String) As String
        ' Drops only the first character, so "K7" becomes "7" and a one-character key gives an
        ' empty string.
        ListItemKeyToId = Mid(Key, 2)
    End Function

End Class
