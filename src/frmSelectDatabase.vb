' Start-up form where the user picks the survey database file, year and province before moving on
' to the password form. On load it fills the province list, each entry carrying a code from 1 to
' 9, and then restores the last path and province from the saved settings. Start copies the
' choices into shared globals and saves them. It then runs a test query through the shared
' connection and hides itself only if the query succeeds.
Imports ADODB
Imports AutoUpdaterDotNET

Public Class frmSelectDatabase
#Disable Warning IDE1006 ' Naming Styles
    Dim fso As Scripting.FileSystemObject
    Dim vfolder As Scripting.Folder
    Dim nfolder As Scripting.Folder
    Dim vfile As Scripting.File

    ''' <summary>
    ''' The province list must be filled before GetRegistry runs, because GetRegistry restores the
    ''' saved province by searching these items.
    ''' </summary>
    Private Sub frmSelectDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " " & Me.Text
        CheckUpdates()
        DeleteLanguageFolders()
        Console.WriteLine(Application.ProductVersion)
        cboYear.Text = gYear
        cboProvCD.Items.Clear()
        ' Each item's data value is the province code that cmdStart_Click stores in gProvCD. The
        ' codes run 1 to 9 in the same order the items are added.
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Western Cape", 1))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Eastern Cape", 2))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Northern Cape", 3))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Free State", 4))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("KwaZulu Natal", 5))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("North West", 6))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Gauteng", 7))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Mpumalanga", 8))
        cboProvCD.Items.Add(New Compatibility.VB6.ListBoxItem("Limpopo", 9))

        GetRegistry()
    End Sub

    Private Sub cboProvCD_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cboProvCD.KeyPress
        ' KeyAscii is always forced to 0, so every keystroke is swallowed and the year can only
        ' change by picking from the list.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboYear_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cboYear.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Try
            cd1Open = New OpenFileDialog()
            cd1Open.Filter = "Database Files (*.mdb)|*.mdb"
            ' If the dialog is cancelled, FileName is empty, so both vDBpath and the path box are
            ' cleared and Start is not highlighted.
            cd1Open.FilterIndex = 2
            cd1Open.ShowDialog()
            vDBpath = cd1Open.FileName
            txtPath.Text = cd1Open.FileName

            If txtPath.Text <> "" Then
                cmdStart.BackColor = System.Drawing.Color.Yellow
            End If

        Catch ex As Exception
            UserMessage(ex.Message)
        End Try

    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        Try


            ' The global values and the saved settings are written before the database test, so a
            ' path that fails the test is still remembered for the next start.
            If txtPath.Text <> "" And cboProvCD.Text <> "" And cboYear.Text <> "" Then
                ' This takes the item data of the selected entry, which is the 1 to 9 code, rather
                ' than its position in the list.
                gProvCD = Compatibility.VB6.Support.GetItemData(cboProvCD, cboProvCD.SelectedIndex)
                gprovince = cboProvCD.Text
                gYear = cboYear.Text
                vDBpath = txtPath.Text
                saveregistry()
            Else
                UserMessage("Please insert your database path, survey year and province name to continue")
                Exit Sub
            End If

            If Testdatabase() = True Then
            Else
                UserMessage("You have either selected the incorrect database or this database no longer exists in that path. " & vbNewLine & vbNewLine & "The correct database is called LANMEROAnnualPRIRIFEN" & gYear.ToString & ".mdb" + vbNewLine & vbNewLine + "If you are unable to locate the correct database, please request assistance from the Information Systems Directorate at PRIRIFEN.")
                cmdBrowse.BackColor = System.Drawing.Color.Yellow
                cmdStart.BackColor = System.Drawing.SystemColors.Control
                Exit Sub

            End If

            frmPasswordExisting.Show()
            Me.Hide()


        Catch ex As Exception
            ErrorMessage("frmSelectDatabase", Err.Description, "Load Network Database Routine", Err.Number)
        End Try

    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Application.Exit()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        With New frmHelp
            .FormSource = "SelectDatabase"
            .Show()
        End With
    End Sub
    Private Sub saveregistry()
        ' The later two calls write to the same keys, so the stored values end up as the chosen
        ' path and province text.
        SaveSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Database", My.Application.Info.DirectoryPath + "\AETANNUALDHET2013.mdb")
        SaveSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Province", My.Application.Info.DirectoryPath + "\AETANNUALDHET2013.mdb")
        SaveSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Database", vDBpath)
        SaveSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Province", cboProvCD.Text)

    End Sub

    Public Sub GetRegistry()
        txtPath.Text = GetSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Database", "")
        cboProvCD.Text = GetSetting("PRIRIFEN LANMERO ANNUAL SURVEY", "Startup", "Province", "")

        Dim num As Short
        Dim strsearch As String
        strsearch = cboProvCD.Text
        ' Each entry is selected in turn and its text compared with the saved name. If nothing
        ' matches, the list ends with no selection.
        For num = 0 To cboProvCD.Items.Count - 1 Step 1
            cboProvCD.SelectedIndex = num
            If cboProvCD.Text = strsearch Then
                num = Compatibility.VB6.Support.GetItemData(cboProvCD, cboProvCD.SelectedIndex)
                ' The codes equal the position plus one, so code minus one re-selects the matched
                ' entry. For example, Gauteng sits at index 6 with code 7, and 7 − 1 gives index
                ' 6.
                cboProvCD.SelectedIndex = num - 1
                Exit Sub
            Else
                cboProvCD.SelectedIndex = -1
            End If
        Next num

    End Sub

    Private Sub txtPath_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtPath.TextChanged
        If txtPath.Text <> "" Then
            cmdStart.BackColor = System.Drawing.Color.Yellow

        End If
    End Sub

    ''' <summary>
    ''' The result is True unless opening the connection or querying tbl_General_Information throws.
    ''' CloseCon runs on both paths, so the shared connection is not left open after the check.
    ''' </summary>
    Private Function Testdatabase() As Boolean

        Try
            Testdatabase = True
            OpenCon()
            Dim rs As New Recordset
            rs.Open("Select admincomputer from tbl_General_Information", cn)
            rs.Close()
            CloseCon()
        Catch ex As Exception
            Testdatabase = False
            CloseCon()
            cmdStart.BackColor = System.Drawing.SystemColors.Control

        End Try
    End Function

    ''' <summary>
    ''' Only these named culture subfolders under the startup folder are removed. A folder that
    ''' cannot be deleted shows a message, and the loop goes on to the next one.
    ''' </summary>
    Private Sub DeleteLanguageFolders()
        Dim languageFolders As New List(Of String) From {
            "\da", "\de", "\es", "\fr", "\it-IT", "\nl", "\pl", "\ru", "\sv"
        }

        Dim fName As String = String.Empty

        For Each lang As String In languageFolders
            fName = Application.StartupPath + lang
            If IO.Directory.Exists(fName) Then
                'Delete the subfolder, pass true for the recursive parameter which will delete all sub folders and files within the target folder as well
                Try
                    IO.Directory.Delete(fName, True)
                Catch ex As Exception
                    MsgBox("Could not delete language folders")
                End Try
            End If
        Next
    End Sub

    Private Sub CheckUpdates()
        AutoUpdater.Start("https://downloads.example/Downloads/ObviRel2015.xml")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Console.WriteLine(Application.ProductVersion)

    End Sub
#Enable Warning IDE1006 ' Naming Styles
End Class
