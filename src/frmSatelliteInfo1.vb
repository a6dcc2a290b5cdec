' Loads, edits and saves one record of tbl_Satellite_Information through a spreadsheet grid whose
' cells sit at fixed column and row positions. The caller sets SatelliteNumber and SatelliteName
' before the form loads. Load opens the connection and calls GetSatelliteInfo, which fills the
' grid from the row with that number. Typing turns Save yellow; Save checks the centre name cell
' and then calls SaveSatelliteInfo, which reads the same cells back and either updates the row or
' inserts one and reads its new number. A found or saved record enables Next, which passes the
' number and name on to frmSatelliteInfo2.
Imports ADODB
Public Class frmSatelliteInfo1
    ''' <summary>
    ''' Shared by SaveSatelliteInfo and GetSatelliteInfo; each one makes a new Recordset, opens it
    ''' on cn and closes it before returning.
    ''' </summary>
    Dim rs As Recordset
    ''' <summary>
    ''' Written into MainCentreNumber only by the UPDATE branch of SaveSatelliteInfo; the INSERT
    ''' branch uses the global gEmisnumber instead.
    ''' </summary>
    Dim m_EMISNumber As Double
    ''' <summary>
    ''' Key of the row being edited: both routines select on it, and a value that matches no row
    ''' makes Save insert a new row and then replace this value with the number the database
    ''' assigned.
    ''' </summary>
    Dim vSatelliteNumber As Short
    Dim vSatelliteName As String
    Dim m_mode As String


    ''' <summary>
    ''' Builds the caption from the global year, EMIS number and capture ID, then prepares the grid
    ''' before loading data.
    ''' </summary>
    Private Sub frmSatelliteInfo1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [SATELLITE INFORMATION]" & " - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        ' The connection must be open before GetSatelliteInfo runs its query on cn; FormClosed
        ' closes it again.
        OpenCon()

        ' Initialise the satellite grid - spreadsheet grid 
        gridCentre.SetText(1, 1, ("EMIS NUMBER: " & gEmisnumber))
        ' RowHidden acts on the row selected through Row, so each Row assignment must come first;
        ' the two title rows stay hidden on screen and are shown only while printing.
        gridCentre.Row = 1
        gridCentre.RowHidden = True

        gridCentre.SetText(1, 2, "Satellite Information")
        gridCentre.Row = 2
        gridCentre.RowHidden = True
        gridCentre.Height = 511
        ' set initial active cell
        gridCentre.SetActiveCell(4, 4)
        ' Runs last, after the header cells are set, so that its cell values are not overwritten.
        GetSatelliteInfo()

    End Sub

    Private Sub frmSatelliteInfo1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Pairs with the OpenCon call in Load.
        CloseCon()
    End Sub

    ''' <summary>
    ''' Put in cell (4,5) by GetSatelliteInfo, which replaces it with the stored name when a record
    ''' is found; Next passes it on.
    ''' </summary>
    Public Property SatelliteName() As String
        Get
            Return vSatelliteName
        End Get
        Set(ByVal Value As String)
            vSatelliteName = Value
        End Set
    End Property

    ''' <summary>
    ''' Should be set before the form loads, because Load queries by this number straight away.
    ''' </summary>
    Public Property SatelliteNumber() As Short
        Get
            Return vSatelliteNumber
        End Get
        Set(ByVal Value As Short)
            vSatelliteNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the main centre number that the UPDATE statement writes as MainCentreNumber.
    ''' </summary>
    Public Property EmisNumber() As Double
        Get
            Return m_EMISNumber
        End Get
        Set(ByVal Value As Double)
            m_EMISNumber = Value
        End Set
    End Property
    Property FormMode() As String
        Get
            FormMode = m_mode
        End Get
        Set(ByVal Value As String)
            m_mode = Value
        End Set
    End Property


    ''' <summary>
    ''' The centre name in column 4, row 5 is the one field this handler checks; if it is Nothing or
    ''' only spaces, the user gets a message and nothing is saved.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim satelliteCentre As Object

        ' Retreive satellite Information
        gridCentre.GetText(4, 5, satelliteCentre)

        ' An empty cell can come back as Nothing, and blank text is caught below, so both cases
        ' give the same prompt.
        If satelliteCentre Is Nothing Then
            MsgBox("Please Insert SATELLITE CENTRE name to continue")
        Else
            If Trim(satelliteCentre) = "" Then
                MsgBox("Please Insert SATELLITE CENTRE name to continue")
            Else
                SaveSatelliteInfo()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hands the current number and name to the second satellite page, then disposes this form.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        ' CheckSaveButton receives the Save button and this form; when it returns False the user
        ' stays on this page.
        If Not CheckSaveButton(cmdSave, Me) Then
            Exit Sub
        End If
        ' The number is either the one set by the caller or the one read back after an insert, so
        ' the next page works on the same row.
        With frmSatelliteInfo2
            .SatelliteNumber = vSatelliteNumber
            .SatelliteName = vSatelliteName
            .Show()
            Me.Dispose()
        End With

    End Sub
    ''' <summary>
    ''' Returns to the satellite selection form after the same save check.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click

        If Not CheckSaveButton(cmdSave, Me) Then
            Exit Sub
        End If

        With frmSelectSatellite
            ' Me.Close below raises FormClosed, which calls CloseCon, so GetSatellites runs first
            ' while the connection is still open.
            OpenCon()

            .GetSatellites()
            .Show()
            Me.Close()
        End With

    End Sub

    ''' <summary>
    ''' Prints the grid with its title rows included.
    ''' </summary>
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim result As System.Windows.Forms.DialogResult
        Try
            Dim PrintDoc As New Printing.PrintDocument
            Dim PrintDlg As New PrintDialog
            PrintDlg.Document = PrintDoc

            ' show the print dialog and write the codes if ok button was clicked
            If PrintDlg.ShowDialog() = DialogResult.OK Then
                gridCentre.Row = 1
                gridCentre.RowHidden = False
                gridCentre.Row = 2
                gridCentre.RowHidden = False
                gridCentre.PrintSheet()
                gridCentre.Row = 1
                gridCentre.RowHidden = True
                gridCentre.Row = 2
                gridCentre.RowHidden = True
                ' everything went well, exit the sub routine

                Exit Sub
            ElseIf result = DialogResult.Cancel Then
                ' if cancel button was clock, then exit the sub routine
                Exit Sub
            End If

        Catch ex As Exception
            ' handle the error 
            ErrorMessage("frmSatelliteInfo", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub

    ''' <summary>
    ''' Reads every field from its fixed cell, replaces Nothing with "" and passes each text value
    ''' through safesql before it is joined into SQL. It requires the town and physical code, then
    ''' updates or inserts by vSatelliteNumber, writes a log entry, and marks the form saved. An
    ''' exception at any step goes to ErrorMessage, and the form is not marked saved.
    ''' </summary>
    Private Sub SaveSatelliteInfo()
        ' purpose: Saves
        ' inputs.........................................................
        '...............................................................
        Dim satelliteCentreName As Object
        Dim FETHeadOffice, FETCampus, Region, District, Circuit, municipality As String
        Dim physical_building, Physical_streetnumber, street_name As String
        Dim town, postal_code, postal_box, postal_bag, postal_town, physical_code As String
        Dim postal_office As String
        Dim Telephone_Number, Telephone_Fax, email, Telephone_Home As String
        Dim Satellite_Manager As String
        Dim fetcampusdistance, fetheadofficedistance As Object
        Dim rs2 As Recordset
        Dim satcentre As String
        Dim vHeadOfficeDistance As Double
        Dim vCampusDistance As Double

        Try
            ' Cleared so that GetText fills a fresh value rather than keeping an earlier one.
            satelliteCentreName = Nothing

            '  retrieving the satellite address and other information from the grid
            gridCentre.GetText(4, 5, satelliteCentreName)
            ' satcentre keeps the raw cell text, while satelliteCentreName takes the safesql
            ' result used in both statements and in the read-back query.
            satcentre = satelliteCentreName
            satelliteCentreName = safesql(satcentre)


            ' Each field follows the same three steps (read the cell at column, row; turn Nothing
            ' into ""; apply safesql). Cell positions must match the SetText calls in
            ' GetSatelliteInfo, or a field loads from one cell and saves from another.
            gridCentre.GetText(5, 9, FETHeadOffice)
            If FETHeadOffice Is Nothing Then
                FETHeadOffice = ""
            End If
            FETHeadOffice = safesql(FETHeadOffice)

            gridCentre.GetText(5, 10, fetheadofficedistance)
            If fetheadofficedistance Is Nothing Then
                fetheadofficedistance = ""
            End If
            ' Val reads the leading number and ignores what follows, so "12.5 km" gives 12.5,
            ' while "" or "abc" gives 0; the distance is written into SQL unquoted as a number.
            vHeadOfficeDistance = Val(fetheadofficedistance)


            gridCentre.GetText(5, 11, FETCampus)
            If FETCampus Is Nothing Then
                FETCampus = ""
            End If
            FETCampus = safesql(FETCampus)

            gridCentre.GetText(5, 12, fetcampusdistance)
            If fetcampusdistance Is Nothing Then
                fetcampusdistance = ""
            End If
            ' Same rule as the head office distance: "7" gives 7, and a blank cell gives 0.
            vCampusDistance = Val(fetcampusdistance)

            gridCentre.GetText(5, 13, Region)
            If Region Is Nothing Then
                Region = ""
            End If
            Region = safesql(Region)

            gridCentre.GetText(5, 14, District)
            If District Is Nothing Then
                District = ""
            End If
            District = safesql(District)

            gridCentre.GetText(5, 15, Circuit)
            If Circuit Is Nothing Then
                Circuit = ""
            End If
            Circuit = safesql(Circuit)

            gridCentre.GetText(5, 19, postal_box)
            If postal_box Is Nothing Then
                postal_box = ""
            End If
            postal_box = safesql(postal_box)

            gridCentre.GetText(5, 20, postal_bag)
            If postal_bag Is Nothing Then
                postal_bag = ""
            End If
            postal_bag = safesql(postal_bag)

            gridCentre.GetText(5, 21, postal_office)
            If postal_office Is Nothing Then
                postal_office = ""
            End If
            postal_office = safesql(postal_office)

            gridCentre.GetText(5, 22, postal_town)
            If postal_town Is Nothing Then
                postal_town = ""
            End If
            postal_town = safesql(postal_town)

            ' The postal code sits in column 8 of row 22, beside the postal town in column 5.
            gridCentre.GetText(8, 22, postal_code)
            If postal_code Is Nothing Then
                postal_code = ""
            End If
            postal_code = safesql(postal_code)

            gridCentre.GetText(5, 24, physical_building)
            If physical_building Is Nothing Then
                physical_building = ""
            End If
            physical_building = safesql(physical_building)

            gridCentre.GetText(5, 25, Physical_streetnumber)
            If Physical_streetnumber Is Nothing Then
                Physical_streetnumber = ""
            End If
            Physical_streetnumber = safesql(Physical_streetnumber)


            gridCentre.GetText(5, 26, street_name)
            If street_name Is Nothing Then
                street_name = ""
            End If
            street_name = safesql(street_name)


            gridCentre.GetText(5, 27, town)
            If town Is Nothing Then
                town = ""
            End If
            town = safesql(town)

            ' The physical code sits in column 8 of row 27, beside the town in column 5.
            gridCentre.GetText(8, 27, physical_code)
            If physical_code Is Nothing Then
                physical_code = ""
            End If
            physical_code = safesql(physical_code)

            gridCentre.GetText(5, 28, municipality)
            If municipality Is Nothing Then
                municipality = ""
            End If
            municipality = safesql(municipality)

            gridCentre.GetText(5, 29, Satellite_Manager)
            If Satellite_Manager Is Nothing Then
                Satellite_Manager = ""
            End If
            Satellite_Manager = safesql(Satellite_Manager)

            ' The phone and fax numbers are in column 6, not column 5 like most fields.
            gridCentre.GetText(6, 30, Telephone_Number)
            If Telephone_Number Is Nothing Then
                Telephone_Number = ""
            End If
            Telephone_Number = safesql(Telephone_Number)

            gridCentre.GetText(6, 31, Telephone_Fax)
            If Telephone_Fax Is Nothing Then
                Telephone_Fax = ""
            End If
            Telephone_Fax = safesql(Telephone_Fax)

            gridCentre.GetText(6, 33, Telephone_Home)
            If Telephone_Home Is Nothing Then
                Telephone_Home = ""
            End If
            Telephone_Home = safesql(Telephone_Home)

            gridCentre.GetText(5, 34, email)
            If email Is Nothing Then
                email = ""
            End If
            email = safesql(email)


            '  check essential info before saving 
            If (town = "" Or physical_code = "") Then
                ' Only the town and physical code are required here; all other fields may be
                ' empty. The check runs before any database access, so nothing is written.
                UserMessage("You must complete the physical address of the satellite before you can save your data.")
                Exit Sub
            End If

            ' ---------------------------------------------------------------
            rs = New Recordset
            ' Whether a row with this number already exists decides between the UPDATE and INSERT
            ' branches below.
            rs.Open("Select * from tbl_Satellite_Information  where satellitenumber = " & vSatelliteNumber, cn)

            If Not rs.EOF Then
                ' Text fields are quoted and the two distances are not. The year is written quoted
                ' as yearupdated, and MainCentreNumber comes from m_EMISNumber here rather than
                ' from the global.
                cn.Execute("UPDATE tbl_Satellite_Information SET MainCentreNumber = " & Val(CStr(m_EMISNumber)) & ", ProvinceCD = " & Val(CStr(gProvCD)) & ",  Satellite_Name = '" & satelliteCentreName & "', FETHeadOffice = '" & FETHeadOffice & "', FETHeadOfficeDistance = " & vHeadOfficeDistance & ", FETCampus = '" & FETCampus & "', FETCampusDistance = " & vCampusDistance & ",Region = '" & Region & "',District = '" & District & "',Circuit = '" & Circuit & "',  Physical_Street = '" & street_name & "', Physical_Building = '" & physical_building & "',Physical_Streetnumber = '" & Physical_streetnumber & "', Physical_Town = '" & town & "', Physical_Code = '" & physical_code & "',  Postal_Office = '" & postal_office & "',Postal_Bag = '" & postal_bag & "', Postal_Box = '" & postal_box & "', Postal_Town = '" & postal_town & "', Postal_Code = '" & postal_code & "',  Telephone_Number = '" & Telephone_Number & "',  TeleFax_Number = '" & Telephone_Fax & "',Telephone_HomeNumber = '" & Telephone_Home & "', Municipality = '" & municipality & "', Email = '" & email & "', yearupdated = '" & gYear & "', SatelliteManager = '" & Satellite_Manager & "' Where SatelliteNumber = " & vSatelliteNumber)
            Else
                ' Save new  details
                cn.Execute("Insert INTO tbl_Satellite_Information(MainCentreNumber, ProvinceCD, Satellite_Name, FETHeadOffice, FETHeadOfficeDistance,FETCampus,FETCampusDistance,Region, District, Circuit, Physical_building, Physical_streetnumber, Physical_Street,Physical_Town, Physical_Code,Postal_Box, Postal_Bag,Postal_office,Postal_town, Postal_Code, Telephone_Number,TeleFax_Number,  Telephone_HomeNumber, Email, Municipality,YearUpdated, SatelliteManager)Values (" & gEmisnumber & "," & gProvCD & ",'" & satelliteCentreName & "','" & FETHeadOffice & "'," & vHeadOfficeDistance & ",'" & FETCampus & "'," & vCampusDistance & ",'" & Region & "','" & District & "','" & Circuit & "','" & physical_building & "','" & Physical_streetnumber & "','" & street_name & "','" & town & "','" & physical_code & "','" & postal_box & "','" & postal_bag & "','" & postal_office & "','" & postal_town & "','" & postal_code & "','" & Telephone_Number & "','" & Telephone_Fax & "','" & Telephone_Home & "','" & email & "','" & municipality & "','" & gYear & "','" & Satellite_Manager & "')")
                ' Save Satellite Number
                rs2 = New Recordset
                ' Reads back the number the database gave the new row, matching on the same name
                ' text and main centre that the insert just wrote; the highest number is the new
                ' row where an older satellite has the same name. Later saves then update this
                ' row instead of inserting another, and Next Page passes this number on.
                rs2.Open("SELECT SatelliteNumber FROM tbl_Satellite_Information Where Satellite_Name = '" & satelliteCentreName & "' AND MainCentreNumber = " & gEmisnumber & " ORDER BY SatelliteNumber DESC", cn)
                ' The first row of the descending order holds the largest matching number.
                vSatelliteNumber = rs2.Fields("SatelliteNumber").Value
                rs2.Close()
            End If
            ' Closed after both branches; rs2 is closed only in the insert branch, where it was
            ' opened.
            rs.Close()

            ' Log data for this form
            ' ----------------------
            SaveLogData(g_user, g_usercode, "tbl_Satellite_Information", Val(CStr(vSatelliteNumber)), Now)


            ' Enabling Next and putting Save back to its normal colour undoes the yellow set by
            ' the grid's key press handler, which marks the page as saved.
            cmdNext.Enabled = True
            cmdSave.BackColor = System.Drawing.SystemColors.Control

        Catch ex As Exception
            ' On failure, Next and the Save colour stay as they were, so the page still reads as
            ' unsaved.
            ErrorMessage("frmSatelliteInfo1", Err.Description, "SaveSatelliteInfo Routine", Err.Number)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the fixed header cells, then copies each column of the row found by vSatelliteNumber
    ''' into the same cell that SaveSatelliteInfo reads it from. When no row matches, only the
    ''' header cells and the caller's name are shown and Next stays as it was.
    ''' </summary>
    Private Sub GetSatelliteInfo()
        ' purpose: Populates the grid with the main centre information 
        ' inputs.........................................................
        '...............................................................
        Try

            ' These three cells are set whether or not a record exists.
            gridCentre.SetText(4, 4, g_CentreName)
            gridCentre.SetText(4, 5, vSatelliteName)
            gridCentre.SetText(6, 6, gprovince)

            ' ---------------------------------------------------------------
            rs = New Recordset
            rs.Open("SELECT * FROM tbl_Satellite_Information Where SatelliteNumber =" & vSatelliteNumber, cn)

            If Not rs.EOF Then
                ' The stored name replaces the caller's name in both the cell and vSatelliteName,
                ' so Next passes on the saved spelling.
                gridCentre.SetText(4, 5, rs.Fields("Satellite_Name").Value)
                vSatelliteName = rs.Fields("Satellite_Name").Value

                gridCentre.SetText(5, 9, rs.Fields("FETHeadOffice").Value)
                ' Distances go back into the cells that Save reads through Val.
                gridCentre.SetText(5, 10, rs.Fields("FETHeadOfficeDistance").Value)

                gridCentre.SetText(5, 11, rs.Fields("FETCampus").Value)
                gridCentre.SetText(5, 12, rs.Fields("FETCampusDistance").Value)

                gridCentre.SetText(5, 13, rs.Fields("Region").Value)
                gridCentre.SetText(5, 14, rs.Fields("District").Value)
                gridCentre.SetText(5, 15, rs.Fields("Circuit").Value)

                gridCentre.SetText(5, 19, rs.Fields("Postal_Box").Value)
                gridCentre.SetText(5, 20, rs.Fields("postal_bag").Value)
                gridCentre.SetText(5, 21, rs.Fields("Postal_Office").Value)
                gridCentre.SetText(5, 22, rs.Fields("Postal_Town").Value)
                ' The postal code goes to column 8 of row 22, matching the read in
                ' SaveSatelliteInfo.
                gridCentre.SetText(8, 22, rs.Fields("Postal_Code").Value)

                gridCentre.SetText(5, 24, rs.Fields("Physical_Building").Value)
                gridCentre.SetText(5, 25, rs.Fields("Physical_Streetnumber").Value)
                gridCentre.SetText(5, 26, rs.Fields("Physical_Street").Value)

                gridCentre.SetText(5, 27, rs.Fields("Physical_Town").Value)
                gridCentre.SetText(8, 27, rs.Fields("Physical_Code").Value)
                gridCentre.SetText(5, 28, rs.Fields("Municipality").Value)
                gridCentre.SetText(5, 29, rs.Fields("SatelliteManager").Value)

                gridCentre.SetText(6, 30, rs.Fields("Telephone_Number").Value)
                gridCentre.SetText(6, 31, rs.Fields("TeleFax_Number").Value)

                gridCentre.SetText(6, 33, rs.Fields("Telephone_HomeNumber").Value)
                gridCentre.SetText(5, 34, rs.Fields("email").Value)

                ' An existing record lets the user go on without saving first.
                cmdNext.Enabled = True
            End If

            rs.Close()

        Catch ex As Exception
            ErrorMessage("frmSatelliteInfo1", Err.Description, "GetSatelliteInfo Routine", Err.Number)
        End Try

    End Sub


    ''' <summary>
    ''' Any key pressed in the grid marks unsaved changes by turning Save yellow; a successful save
    ''' resets the colour.
    ''' </summary>
    Private Sub gridCentre_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridCentre.KeyPressEvent
        cmdSave.BackColor = System.Drawing.Color.Yellow

    End Sub

    ''' <summary>
    ''' Locks six cells: columns 3 and 6, rows 7 to 9.
    ''' </summary>
    Private Sub lockCheckBoxes()
        ' With Step 3, x takes 3 and then 6; the next value, 9, is past 7, so the loop stops.
        For x As Int16 = 3 To 7 Step 3
            For i As Int16 = 7 To 9
                Dim Value As Object = Nothing
                ' Checked
                gridCentre.GetText(x, i, Value)
                ' Lock acts on the cell selected by Col and Row, so both must be set first.
                gridCentre.Col = x
                gridCentre.Row = i
                gridCentre.Lock = True
            Next
        Next
    End Sub

End Class
