''' <summary>
''' Shows a page of instructions that the caller picks by key. The caller stores the key through
''' FormSource before the form loads. The Load handler then reads it once, calls the matching
''' routine to fill txtHelp and sets lblTitle to suit. Each fill routine replaces the whole text of
''' the box, so only one topic is shown at a time, and cmdDone just closes the window.
''' </summary>
Public Class frmHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key naming the help topic. It stays Nothing until FormSource is set, and only the Load
    ''' handler and FromSource read it.
    ''' </summary>
    Private m_source As String

    Private Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The box is made read-only before it is filled, so the user cannot change the
        ' instructions, and kept enabled, so a long text can still be scrolled and read.
        txtHelp.ReadOnly = True
        txtHelp.Enabled = True
        ' The key must be set before the form is shown, because Load reads it only once. A key
        ' that matches none of the four cases, including Nothing, falls through and leaves txtHelp
        ' and lblTitle as the designer set them.
        Select Case m_source

            Case "SelectDatabase"
                Call SelectDatabasehelp()
                lblTitle.Text = "Startup Help"

            ' The "DataCaptured" key selects the administration topic, so the key and the routine
            ' name differ. Callers must pass the key exactly as written here.
            Case "DataCaptured"
                Call Administrationhelp()
                lblTitle.Text = "Help for Administration Section"

            Case "SelectEducator"
                Call SelectEducatorhelp()
                lblTitle.Text = "Help on the Educator Information Section"

            Case "SelectSatellite"
                Call SelectSatellitehelp()
                lblTitle.Text = "Help on the Satellite Information Section"

        End Select

    End Sub

    ''' <summary>
    ''' Closes the help window; nothing is handed back to the caller.
    ''' </summary>
    Private Sub cmdDone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDone.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads back the key stored by FormSource. It is declared without a type, so the key comes
    ''' back typed as Object.
    ''' </summary>
    Public ReadOnly Property FromSource()
        Get
            FromSource = m_source
        End Get
    End Property


    ''' <summary>
    ''' Write-only, so callers set the topic here and read it back through the differently named
    ''' FromSource.
    ''' </summary>
    Public WriteOnly Property FormSource() As String
        Set(ByVal Value As String)
            m_source = Value
        End Set
    End Property

    Private Sub SelectDatabasehelp()
        ' The whole page is one concatenated string, and each vbNewLine & vbNewLine pair leaves a
        ' blank line between items. gYear is joined into the default install path when the form
        ' loads, so the page shows whatever value it holds at that moment.
        txtHelp.Text = " 1. General Details: " & vbNewLine & " After installing the programme the default path to the database is" & vbNewLine & vbNewLine & " C:\Program Files\LANMERO Annual Survey " & gYear & vbNewLine & vbNewLine & " 2. How to start the programme:" & vbNewLine & vbNewLine & " * Select the Province, Data Year and the Database path." & vbNewLine & vbNewLine & " * Click on <continue> to proceed to login screen. " & vbNewLine & vbNewLine & " Login Screen:" & vbNewLine & vbNewLine & " Please supply your Username and Password as required by the system. Below find the default login credentials." & vbNewLine & vbNewLine & " Username:     administrator " & vbNewLine & vbNewLine & " Password:     admin " & vbNewLine & vbNewLine & " * Click on <OK> to proceed to capturing tool main menu. " & vbNewLine & vbNewLine & " * Please select an LANMERO centre  from the list and click on the General Information, Learner Information or Educator Information section to view,edit or capture the information." & vbNewLine & vbNewLine & " 3. How to exit the programme:" & vbNewLine & vbNewLine & " * Click on the <Exit Programme> Button." & vbNewLine & vbNewLine & " 4. Navigation:" & vbNewLine & vbNewLine & " * Use the following Buttons to move between forms." & vbNewLine & vbNewLine & " * Click <Next Page> button to move to the next form. " & vbNewLine & vbNewLine & " * Click <Previous Page> button to move to the previous form. " & vbNewLine & vbNewLine & " * Click on <Menu or Main Menu> to return to the main menu. "

    End Sub

    Private Sub Administrationhelp()


        ' Assigning Text replaces anything already in the box. The numbered headings and starred
        ' steps get their layout only from spaces and line breaks inside the string.
        txtHelp.Text = "1. User Management  : " & vbNewLine & vbNewLine & "* Click on the User Management Button to maintain Users. " & vbNewLine & vbNewLine & "* Click on the Add New User Button to add a User. " & vbNewLine & vbNewLine & "* Select a User then click on the Edit User/Password Button to edit an existing User password. " & vbNewLine & vbNewLine & "* When you finished setting the User's rights, you can save on the Save User's rights Button. " & vbNewLine & vbNewLine & "* Select a User then click on the Delete User Button to Delete an existing User. " & vbNewLine & vbNewLine & "* Click on the Done Button to exit the screen. " & vbNewLine & vbNewLine & "2. Deleting a Centre: " & vbNewLine & vbNewLine & "* Select the Centre then click the Delete Centre Button. " & vbNewLine & vbNewLine & "3. Updating the EMIS Number: " & vbNewLine & vbNewLine & "* Select the Centre then click on the Update EMIS Number Button." & vbNewLine & vbNewLine & "* Click on the Print Page Button to print the reports. " & vbNewLine & vbNewLine & "* Click on the Close Button to exit the screen." & vbNewLine & vbNewLine & "* Click on the Main Menu Button to return to the Main Menu. "

    End Sub

    Private Sub SelectEducatorhelp()
        ' The item made of two spaces and two line breaks adds an extra empty gap before the
        ' closing navigation steps, setting them apart from the numbered tasks.
        txtHelp.Text = "1. Adding an Educator : " & vbNewLine & vbNewLine & "* Click on the Add New Educator button to add a new educator. " & vbNewLine & vbNewLine & " 2. Educator General Details: " & vbNewLine & vbNewLine & "* Select an Educator and click on the Educator General Details to view an existing educator's information." & vbNewLine & vbNewLine & " 3. Educator Qualifications: " & vbNewLine & vbNewLine & "* Select an Educator then click on the Educator Qualifications button to allocate qualification types to the educator. " & vbNewLine & vbNewLine & " 4. Educator Teaching Load: " & vbNewLine & vbNewLine & "* Select an Educator then click on the Educator Teaching Load button to add subjects/learning areas taught by the educator.  " & vbNewLine & vbNewLine & " 5.Updating Educator ID:" & vbNewLine & vbNewLine & "* Select an Educator then click on the Update Educator ID button. " & vbNewLine & vbNewLine & " 6. Remove an Educator:" & vbNewLine & vbNewLine & "* Select an educator then click on the Remove Educator button." & vbNewLine & vbNewLine & "  " & vbNewLine & vbNewLine & "* Click on the Previous page to return to the previous page. " & vbNewLine & vbNewLine & "* Click on the Print Educator List button to print the Educator List. " & vbNewLine & vbNewLine & "* Click on the Main Menu Button to return to the Main Menu. "

    End Sub

    Private Sub SelectSatellitehelp()
        ' Uses the same layout as the educator page, with the same blank spacer item before the
        ' navigation steps, so both pages read alike.
        txtHelp.Text = "1. Adding a Satellite : " & vbNewLine & vbNewLine & "* Click on the Add New Satellite button to add a new satellite centre. " & vbNewLine & vbNewLine & " 2. Satellite General Details: " & vbNewLine & vbNewLine & "* Select a satellite centre and click on the Satellite General Details to view an existing satellite's information." & vbNewLine & vbNewLine & " 3. Remove a Satellite:" & vbNewLine & vbNewLine & "* Select a satellite then click on the Remove Satellite button." & vbNewLine & vbNewLine & "  " & vbNewLine & vbNewLine & "* Click on the Previous page to return to the previous page. " & vbNewLine & vbNewLine & "* Click on the Print Satellite List button to print the Satellite List. " & vbNewLine & vbNewLine & "* Click on the Main Menu Button to return to the Main Menu. "


    End Sub

End Class
