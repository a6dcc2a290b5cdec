Imports ObviRel
Imports App = ObviRel.My.MyProject

Public Class SelectDatabaseAndLoginTests

    ''' <summary>
    ''' Opens the picker with the given path and combo index 6, which the first test shows gives
    ''' province code 7, Gauteng.
    ''' </summary>
    Private Shared Function OpenSelectDatabase(path As String) As frmSelectDatabase
        Dim f = App.Forms.frmSelectDatabase
        f.Show()
        Find(Of TextBox)(f, "txtPath").Text = path
        Find(Of ComboBox)(f, "cboProvCD").SelectedIndex = 6
        Return f
    End Function

    <Fact>
    Public Sub StartWithASurveyDatabaseOpensTheLoginAndIsRemembered()
        Dim path = NewDatabase()
        Run(Sub()
                Dim f = OpenSelectDatabase(path)
                Click(f, "cmdStart")
                Assert.True(App.Forms.frmPasswordExisting.Visible)
                ' The combo's index 6 becomes province code 7 once Start succeeds.
                Assert.Equal(7, gProvCD)
                Assert.Equal("Gauteng", gprovince)
                App.Forms.frmPasswordExisting.Close()
                f.Close()
                Dim again = App.Forms.frmSelectDatabase
                again.Show()
                ' On a new instance the path and province come back from the last successful
                ' start.
                Assert.Equal(path, Find(Of TextBox)(again, "txtPath").Text)
                Assert.Equal("Gauteng", Find(Of ComboBox)(again, "cboProvCD").Text)
                again.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub AFileThatIsNotASurveyDatabaseOrAMissingFieldIsRefused()
        Dim other = IO.Path.GetTempFileName()
        IO.File.WriteAllText(other, "not a database")
        Run(Sub()
                Messages.Clear()
                Dim f = OpenSelectDatabase(other)
                Click(f, "cmdStart")
                ' The first message carries the library's error about the file, and the last one
                ' is the program's own refusal.
                Assert.Contains("not a database", Messages.First())
                Assert.Contains("incorrect database", Messages.Last())
                ' An empty path is refused with a separate prompt before any file is opened.
                Find(Of TextBox)(f, "txtPath").Text = ""
                Click(f, "cmdStart")
                Assert.StartsWith("Please insert your database path", Messages.Last())
                Assert.False(App.Forms.frmPasswordExisting.Visible)
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpScreen()
        Run(Sub()
                ' An empty path is enough, because Help does not read the database.
                Dim f = OpenSelectDatabase("")
                Click(f, "cmdHelp")
                Dim help = Application.OpenForms.OfType(Of frmHelp).Single()
                Assert.False(String.IsNullOrEmpty(Find(Of TextBox)(help, "txtHelp").Text))
                help.Close()
                f.Close()
            End Sub)
    End Sub

    ''' <summary>
    ''' Fills both boxes and clicks OK; any message goes to Messages through Ui.
    ''' </summary>
    Private Shared Function Login(user As String, password As String) As frmPasswordExisting
        Dim f = App.Forms.frmPasswordExisting
        f.Show()
        Find(Of TextBox)(f, "txtUser").Text = user
        Find(Of TextBox)(f, "txtUserPassword").Text = password
        Click(f, "cmdOk")
        Return f
    End Function

    <Fact>
    Public Sub TheRightPasswordOpensTheMainMenu()
        NewDatabase()
        Run(Sub()
                ' The lower-case name still logs in, and g_user keeps the text as it was typed.
                Login("administrator", "admin")
                Assert.True(App.Forms.frmSelectSchool.Visible)
                Assert.Equal("administrator", g_user)
                Assert.Equal(1, g_usercode)
                Assert.Equal(1, gcaptureCD)
                App.Forms.frmSelectSchool.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AWrongPasswordOrAnEmptyFieldIsRefused()
        NewDatabase()
        Run(Sub()
                Messages.Clear()
                ' Several failed attempts follow this one.
                Dim f = Login("Administrator", "wrong")
                Assert.Equal("You have not entered a valid user login.", Messages.Last())
                Login("Administrator", "")
                Assert.Equal("Please enter your user password.", Messages.Last())
                Login("", "admin")
                Assert.Contains("Please enter your user name.", Messages)
                Assert.False(App.Forms.frmSelectSchool.Visible)
                Login("Administrator", "wrong") : Login("Administrator", "wrong")
                Login("Administrator", "admin")
                ' After those failures, even the right password is refused.
                Assert.Equal("You do not have the correct passwords", Messages.Last())
                Assert.False(App.Forms.frmSelectSchool.Visible)
                f.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub DisclaimerOpensTheAboutBox()
        Run(Sub()
                Dim seen As Form = Nothing
                ' Ui hands the program's modal form to this action; closing it lets the Disclaimer
                ' click return.
                ModalActions.Enqueue(Sub(about)
                                         seen = about
                                         about.Close()
                                     End Sub)
                Dim f = App.Forms.frmPasswordExisting
                f.Show()
                Click(f, "cmdDisclaimer")
                Assert.IsType(Of frmAbout)(seen)
                f.Close()
            End Sub)
    End Sub
End Class
