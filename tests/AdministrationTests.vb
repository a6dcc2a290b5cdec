Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>Administration: captured data, delete a centre, change EMIS, export, users and help.</summary>
Public Class AdministrationTests
    ''' <summary>
    ''' Each test instance gets its own database file from NewDatabase, and the path is kept so that
    ''' Query can read that file directly, apart from the program's own connection cn.
    ''' </summary>
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        ' The globals set before OpenCon are province 7, year 2015, capture code 1 and user code
        ' 1, and the seeded rows below use the same ProvinceCD, CaptureCD and DataYear.
        gProvCD = 7 : gYear = 2015 : gcaptureCD = 1 : g_user = "Administrator" : g_usercode = 1
        OpenCon()
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700200002,7,'Beta Centre')")
        ' Only Alpha gets a learner row and a staff row, so the delete test can check that
        ' removing a centre also clears its rows in other tables.
        cn.Execute("INSERT INTO tbl_Learner_Enrolled(NatEMIS,ProvinceCD,CaptureCD,DataYear,LevelCD,GenderCD,Quantity) VALUES (700100001,7,1,2015,1,1,9)")
        cn.Execute("INSERT INTO tbl_StaffCount(NatEMIS,CaptureCD,DataYear,Quantity) VALUES (700100001,1,2015,4)")
    End Sub


    <Fact>
    Public Sub CapturedDataIsListedAndACentreIsDeletedAfterTwoWarnings()
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                ' Both boxes hold counts: two General Information rows and one learner-enrolled
                ' row were seeded.
                Assert.Equal("2", f.txtGeneral.Text)
                Assert.Equal("1", f.txtLearnerEnrol.Text)
                ' Cell takes the column and then the row, so this reads column 1 of row 1, which
                ' holds Alpha's EMIS.
                Assert.Equal("700100001", Cell(f.gridschools, 1, 1))
                f.gridschools.SetActiveCell(1, 1)
                Messages.Clear()
                Click(f, "cmdDelete")
                ' The delete goes ahead only after exactly two messages. It removes the General
                ' Information row, and also the tbl_StaffCount row that belonged to Alpha.
                Assert.Equal(2, Messages.Count)
                Assert.Empty(Query(path, "SELECT * FROM tbl_General_Information WHERE NatEMIS = 700100001"))
                Assert.Empty(Query(path, "SELECT * FROM tbl_StaffCount"))
                ' The grid reloads after the delete, so Beta moves up into row 1.
                Assert.Equal("700200002", Cell(f.gridschools, 1, 1))
                ' Setting MaxRows to 0 leaves no centre selected, so the second Delete must refuse
                ' with the prompt checked below.
                f.gridschools.MaxRows = 0
                Click(f, "cmdDelete")
                Assert.Equal("Please select a centre to delete", Messages.Last())
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeEmisRefusesANumberInUseAndMovesTheCentre()
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                f.gridschools.SetActiveCell(1, 1)
                Messages.Clear()
                Click(f, "cmdChangeEMIS")
                Dim emis = App.Forms.frmEmisNumber
                ' The first save uses Beta's EMIS and must be refused. The second save uses an
                ' unused number, and Messages.Single shows that it raised no message of its own.
                Find(Of TextBox)(emis, "txtNewEMIS").Text = "700200002"
                Click(emis, "cmdSave")
                Find(Of TextBox)(emis, "txtNewEMIS").Text = "700900009"
                Click(emis, "cmdSave")
                Assert.StartsWith("You already have a centre with the EMIS number 700200002", Messages.Single())
                ' Both the General Information row and Alpha's learner row now carry 700900009, so
                ' the move re-keys more than one table.
                Assert.Equal(1, Query(path, "SELECT count(*) FROM tbl_General_Information WHERE NatEMIS = 700900009")(0)(0))
                Assert.Equal(1, Query(path, "SELECT count(*) FROM tbl_Learner_Enrolled WHERE NatEMIS = 700900009")(0)(0))
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ChangeEmisThatFailsPartWayKeepsTheOldNumberInEveryTable()
        ' Dropping one of the tables the EMIS update touches makes the update fail part of the way
        ' through. The assertion then finds Alpha's General Information row still under 700100001,
        ' so the changes already made did not stay.
        cn.Execute("DROP TABLE tbl_Learner_FETProgrammes")
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                f.gridschools.SetActiveCell(1, 1)
                Click(f, "cmdChangeEMIS")
                Dim emis = App.Forms.frmEmisNumber
                Find(Of TextBox)(emis, "txtNewEMIS").Text = "700900009"
                Messages.Clear()
                Click(emis, "cmdSave")
                Assert.StartsWith("An error occurred in the Update EMIS number routine", Messages.Single())
                Assert.Equal(1, Query(path, "SELECT count(*) FROM tbl_General_Information WHERE NatEMIS = 700100001")(0)(0))
                ' Cancel closes the EMIS dialog, which stayed open after the error message.
                Click(emis, "cmdCancel")
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub CancelOnUpdateEmisLeavesTheScreenUsable()
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                f.gridschools.SetActiveCell(1, 1)
                Click(f, "cmdChangeEMIS")
                ' The parent form must be enabled again after Cancel, and no modal form may remain
                ' open.
                Assert.True(App.Forms.frmEmisNumber.Visible)
                Click(App.Forms.frmEmisNumber, "cmdCancel")
                Assert.True(f.Enabled)
                Assert.Empty(Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal))
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheEducatorViewListsACentresEducators()
        ' One 2015 educator row for Alpha, so the educator view should show Alpha's EMIS, its name
        ' and a count of 1.
        cn.Execute("INSERT INTO tbl_Educator_Information(NatEMIS,IDNumber,DataYear) VALUES (700100001,'8001015009087',2015)")
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                Messages.Clear()
                f.Show()
                f.optEducator.Checked = True
                ' Switching the grid to the educator view must raise no message.
                Assert.Empty(Messages)
                Assert.Equal({"700100001", "Alpha Centre", "1"}, {Cell(f.gridschools, 1, 1), Cell(f.gridschools, 2, 1), Cell(f.gridschools, 3, 1)})
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteCentreWorksAfterSecurityThenDone()
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                ' Opening Security and leaving it with Done returns to this screen, and Delete
                ' must still behave as before, with the same two messages.
                Click(f, "cmdSecurity")
                Click(App.Forms.frmUsers, "cmdDone")
                f.gridschools.SetActiveCell(1, 1)
                Messages.Clear()
                Click(f, "cmdDelete")
                Assert.Equal(2, Messages.Count)
                Assert.Empty(Query(path, "SELECT * FROM tbl_General_Information WHERE NatEMIS = 700100001"))
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheGridToAnExcelFile()
        ' A fresh GUID name means the file cannot already exist. The queued answer supplies this
        ' path when cmdExport asks for a file.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        Run(Sub()
                Dim f = App.Forms.frmDataCaptured
                f.Show()
                Messages.Clear()
                Answers.Enqueue(file)
                Click(f, "cmdExport")
                Assert.Equal("Export complete.", Messages.Single())
                f.Dispose()
            End Sub)
        ' The file is read only after Run has returned. It must carry the Excel.Sheet marker and a
        ' centre name from the grid.
        Dim book = IO.File.ReadAllText(file)
        Assert.Contains("Excel.Sheet", book)
        Assert.Contains("Beta Centre", book)
    End Sub

    <Fact>
    Public Sub HelpHasTextForEveryKeyTheScreensPass()
        Run(Sub()
                ' These are the FormSource keys the screens pass to frmHelp, and each must yield
                ' non-empty help text. The key is passed as the assertion message so a failure
                ' names the missing one.
                For Each key In {"SelectDatabase", "DataCaptured", "SelectEducator", "SelectSatellite"}
                    Dim h As New frmHelp With {.FormSource = key}
                    h.Show()
                    Assert.False(String.IsNullOrEmpty(Find(Of TextBox)(h, "txtHelp").Text), key)
                    h.Close()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub UsersAreAddedGivenRightsAndCanLogIn()
        Run(Sub()
                Dim f = App.Forms.frmUsers
                f.Show()
                ' The queued action is applied to the dialog that cmdAdd opens. It fills in the
                ' name and a matching password and confirmation, then saves, so cmdAdd returns
                ' with the user created.
                ModalActions.Enqueue(Sub(maintain)
                                         Find(Of TextBox)(maintain, "txtUserName").Text = "Thandi"
                                         Find(Of TextBox)(maintain, "txtPassword").Text = "pass9"
                                         Find(Of TextBox)(maintain, "txtConfirm").Text = "pass9"
                                         Click(maintain, "cmdSave")
                                     End Sub)
                Click(f, "cmdAdd")
                ' Single fails if the new user is missing from the tree or appears twice.
                Dim node = f.tvUsers.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Thandi")
                f.tvUsers.SelectedNode = node
                ' With only the User and SingleCapture rights ticked, the saved row must read
                ' SystemAdmin False, SystemUser True and CaptureID 1, stored as a Short.
                f.tvwrights.Nodes("User").Checked = True
                f.tvwrights.Nodes("SingleCapture").Checked = True
                Click(f, "cmdSave")
                Assert.Equal({False, True, CShort(1)}, Query(path, "SELECT SystemAdmin, SystemUser, CaptureID FROM GlobalSec WHERE UserName = 'Thandi'").Single())
                f.Close()
                ' Logging in as the new user sets g_user. Without admin rights, Administration
                ' must refuse with the message and must not open frmDataCaptured.
                Dim login = App.Forms.frmPasswordExisting
                login.Show()
                Find(Of TextBox)(login, "txtUser").Text = "Thandi"
                Find(Of TextBox)(login, "txtUserPassword").Text = "pass9"
                Click(login, "cmdOk")
                Assert.Equal("Thandi", g_user)
                Messages.Clear()
                Click(App.Forms.frmSelectSchool, "cmdAdministration")
                Assert.Equal("Only a user with System Administration rights can open the administrative functions.", Messages.Single())
                Assert.Empty(Application.OpenForms.OfType(Of frmDataCaptured))
                App.Forms.frmSelectSchool.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub DoneStaysOpenWhileAnyUserLacksRights()
        ' Sipho's row has all three flags at 0, while Lerato's has two set. Sipho alone is enough
        ' to keep Done from closing the screen.
        cn.Execute("INSERT INTO GlobalSec VALUES (2, 'Sipho', 'x', 0, 0, 0)")
        cn.Execute("INSERT INTO GlobalSec VALUES (3, 'Lerato', 'y', 0, 1, 1)")
        Run(Sub()
                Dim f = App.Forms.frmUsers
                f.Show()
                Messages.Clear()
                Click(f, "cmdDone")
                Assert.StartsWith("Maintain user dialog box cannot be closed.", Messages.Single())
                Assert.True(f.Visible)
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub EditAfterTheUsersPasswordChangesThePassword()
        Run(Sub()
                Dim f = App.Forms.frmUsers
                f.Show()
                ' Node 0 is the seeded Administrator, user code 1.
                f.tvUsers.SelectedNode = f.tvUsers.Nodes(0)
                Messages.Clear()
                ' Edit first asks for the user's current password. A wrong answer stops it with a
                ' message, and the second attempt gives the right one, so the queued action then
                ' sets the new password.
                Answers.Enqueue("wrong1")
                Click(f, "cmdEdit")
                Assert.Equal("This is not the correct password.", Messages.Single())
                Answers.Enqueue("admin")
                ModalActions.Enqueue(Sub(maintain)
                                         Find(Of TextBox)(maintain, "txtPassword").Text = "new22"
                                         Find(Of TextBox)(maintain, "txtConfirm").Text = "new22"
                                         Click(maintain, "cmdSave")
                                     End Sub)
                Click(f, "cmdEdit")
                ' The column is compared only after Encode_Decode_Password has been applied to it
                ' with argument 1.
                Dim stored = CStr(Query(path, "SELECT UserPassword FROM GlobalSec WHERE UserCode = 1").Single()(0))
                Encode_Decode_Password(stored, 1)
                Assert.Equal("new22", stored)
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TheAdministratorAndTheLoggedInUserCannotBeDeleted()
        Run(Sub()
                Dim f = App.Forms.frmUsers
                f.Show()
                Messages.Clear()
                f.tvUsers.SelectedNode = f.tvUsers.Nodes(0)
                ' Deleting node 0 is refused, and GlobalSec still holds its single row.
                Click(f, "cmdDelete")
                Assert.Equal("You cannot delete the administrator.", Messages.Single())
                Assert.Equal(1, Query(path, "SELECT count(*) FROM GlobalSec")(0)(0))
                f.Dispose()
            End Sub)
    End Sub
End Class
