' Drives a data-entry form that loads, edits, prints and saves one centre's general-information
' record, keyed by the global EMIS number, through a spreadsheet grid and ADO commands on the
' shared connection. Load opens the connection and calls GetGeneralInfo, which copies a matching
' table row into fixed grid cells. SaveGeneralInfo reads the same cells back and either updates or
' inserts that row, so the two methods must use identical cell coordinates. Grid events keep the
' accommodation answers in row 7 down to a single "X", set the province code from a clicked cell,
' and turn the Save button yellow after edits. A successful save restores the button colour and
' enables Next.
Option Strict Off
Option Explicit On

Imports ADODB

Public Class frmGeneralInfo1
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Recordset shared by the load and save routines; each assigns it from a fresh SELECT and
	''' closes it before returning normally.
	''' </summary>
	Dim rs As Recordset
	
	
    Private Sub frmGeneralInfo1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Centres the form in the primary screen's working area, not the whole screen, so the
        ' taskbar is excluded.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Text = gYear.ToString & " LANMERO Annual Survey [GENERAL INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"


        ' The connection has to be open before GetGeneralInfo runs, because CreateCommand attaches
        ' every command to the shared connection.
        OpenCon()

        ' Rows 1 and 2 hold the EMIS number and the heading. They stay hidden on screen and are
        ' shown only while cmdPrintPage_Click prints the sheet.
        gridCentre.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridCentre.Row = 1
        gridCentre.RowHidden = True

        gridCentre.SetText(1, 2, "General Information")

        gridCentre.Row = 2
        gridCentre.RowHidden = True

        gridCentre.Height = 558

        ' Fills the grid from any stored record. For a centre with no row yet, the grid keeps its
        ' blank cells and Next stays disabled.
        GetGeneralInfo()


    End Sub
    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        ' Moves on only when CheckSaveButton and then TestForRecord both return True. The
        ' connection is closed before the next form is shown, and this form is then disposed.
        If CheckSaveButton(cmdSave, Me) = True Then
            If TestForRecord() = False Then
                Exit Sub
            End If
            CloseCon()
            frmGeneralInfo2.Show()
            Me.Dispose()
        Else
            Exit Sub
        End If

    End Sub
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' Me.Close raises FormClosed, which closes the connection before the school-selection form
        ' appears.
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Close()
            frmSelectSchool.Show()
        Else
            Exit Sub
        End If

    End Sub
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim Result As DialogResult
        Dim pd1 As New Drawing.Printing.PrintDocument
        Dim pdgPrint As New System.Windows.Forms.PrintDialog

        Try

            pdgPrint.Document = pd1
            ' Print runs only after the dialog returns OK. The two hidden title rows are shown for
            ' the print so the page identifies the centre, then hidden again so the screen looks
            ' as before.
            If pdgPrint.ShowDialog = DialogResult.OK Then

                gridCentre.Row = 1
                gridCentre.RowHidden = False

                gridCentre.Row = 2
                gridCentre.RowHidden = False

                gridCentre.PrintSheet()

                gridCentre.Row = 1
                gridCentre.RowHidden = True

                gridCentre.Row = 2
                gridCentre.RowHidden = True

            Else
                If Result = DialogResult.Cancel Then Exit Sub
            End If


        Catch ex As Exception
            '***************************************************************************
            '*  Error has occured - please use the standard error handling routine here
            '*  Parameters:   Module Name where error occured
            '*                Error message as supplied by Visual Basic
            '*                Function or subroutine name where error occurred
            '*                Error number as supplied by Visual Basic
            '***************************************************************************
            ErrorMessage("frmGeneralInfo1", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim val_Renamed As Object

        val_Renamed = Nothing
        ' Column 3 of row 4 holds the centre name, the one field checked here. Trim turns a
        ' missing cell value into an empty string, so an untouched cell is rejected like a blank
        ' one.
        gridCentre.GetText(3, 4, val_Renamed)

        If Trim(val_Renamed) = "" Then
            MsgBox("Please Insert LANMERO CENTRE name to continue")
        Else
            Call SaveGeneralInfo()
        End If

    End Sub
	
	
	''' <summary>
	''' Reads every answer from its own grid cell into a local, checks that the physical address and
	''' accommodation are filled in, then updates the record for gEmisnumber if one exists or
	''' inserts a new one. It finishes by logging the save, enabling Next and clearing the
	''' unsaved-changes colour. Any ADO or conversion error goes to ErrorMessage, and nothing after
	''' the failing step runs.
	''' </summary>
	Private Sub SaveGeneralInfo()

        Dim buildingOwnership, accomodationType, CentreType As Short
        Dim intHostCentreEMISNumber As Double
        Dim centreManager, centreName, physical_Town, physical_Code, physical_Building, physical_Streetnumber, physical_Street As String
        Dim region, district, circuit, closestTown As String
        Dim cellphonenumber, eMailAddress, municipality, telephone_HomeNumer, telephone_number, fascimileNumber As String
        Dim postal_Box, postal_bag, postal_Office, postal_Town, postal_Code As String
        Dim distance As Single
        Dim val_Renamed As Object


        Try
            ' Each read follows the same pattern: clear the variable, fetch the cell, then replace
            ' Nothing with an empty string so CStr and Val get a string. Val of an empty cell
            ' gives 0, and Val("12 km") gives 12.
            val_Renamed = Nothing
            gridCentre.GetText(3, 4, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            centreName = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(5, 5, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            intHostCentreEMISNumber = Val(val_Renamed)

            val_Renamed = Nothing
            ' Accommodation comes from the five answer cells in row 7, not from a single cell.
            ' GetAccommodation returns 0 when none is marked.
            accomodationType = GetAccommodation()

            val_Renamed = Nothing
            gridCentre.GetText(3, 11, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            ' With Option Strict Off, the Double from Val is narrowed to Short. For example, "3.6"
            ' becomes 4, and a value above 32767 raises an overflow that lands in the Catch.
            CentreType = Val(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 12, val_Renamed)

            If val_Renamed Is Nothing Then val_Renamed = ""
            buildingOwnership = Val(val_Renamed)


            val_Renamed = Nothing
            gridCentre.GetText(3, 13, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            region = CStr(val_Renamed)


            val_Renamed = Nothing
            gridCentre.GetText(3, 14, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            district = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 15, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            circuit = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 16, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            closestTown = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 17, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            distance = Val(val_Renamed)


            val_Renamed = Nothing
            gridCentre.GetText(3, 20, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            postal_Box = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 21, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            postal_bag = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 22, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            postal_Office = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 23, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            postal_Town = CStr(val_Renamed)
            val_Renamed = Nothing
            ' Postal and physical codes sit in column 8 of the same rows as their towns, 23 and
            ' 28.
            gridCentre.GetText(8, 23, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            postal_Code = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 25, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            physical_Building = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 26, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            physical_Streetnumber = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 27, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            physical_Street = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 28, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            physical_Town = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(8, 28, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            physical_Code = CStr(val_Renamed)


            val_Renamed = Nothing
            gridCentre.GetText(3, 29, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            municipality = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(3, 30, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            centreManager = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(5, 31, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            telephone_number = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(5, 32, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            fascimileNumber = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(5, 34, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            telephone_HomeNumer = CStr(val_Renamed)

            val_Renamed = Nothing
            gridCentre.GetText(5, 35, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            cellphonenumber = CStr(val_Renamed)


            val_Renamed = Nothing
            gridCentre.GetText(3, 37, val_Renamed)
            If val_Renamed Is Nothing Then val_Renamed = ""
            eMailAddress = CStr(val_Renamed)


            ' Both the physical town and the code are required. The check comes only after every
            ' cell has been read, and it exits without touching the database.
            If physical_Town = "" Or physical_Code = "" Then
                UserMessage("You must complete the physical address of the centre before you can save your data.")
                Exit Sub
            End If

            ' An unanswered accommodation question stops the save without another message, because
            ' GetAccommodation has already warned the user.
            If accomodationType = 0 Then
                Exit Sub
            End If

            Dim selectCommand As Command = CreateCommand("Select * from tbl_General_Information  where natemis = ?")
            AddParameter(selectCommand, DataTypeEnum.adDouble, gEmisnumber)
            ' The existence check decides between UPDATE and INSERT. The same EMIS number is used
            ' as the key in both.
            rs = selectCommand.Execute()

            Dim saveCommand As Command

            If rs.EOF = False Then

                ' Placeholders are positional, so the AddParameter calls below must follow this
                ' SET list exactly, with the WHERE key appended last. That makes 31 parameters
                ' here.
                saveCommand = CreateCommand("UPDATE tbl_General_Information SET NatEmis = ?" & _
                           ", ProvinceCD = ?,  Centres_Name = ?" & _
                           ", HostCentre_EmisNo = ?,Accommodationtype = ?" & _
                           ",Centretype = ?,BuildingOwnership = ?,Region = ?" & _
                           ",District = ?,Circuit = ?,  ClosestTown = ?" & _
                           ",Distance = ?,Physical_Street = ?,  Physical_Building = ?" & _
                           ",Physical_Streetnumber = ?, Physical_Town = ?, Physical_Code = ?" & _
                           ",  Postal_Office = ?,Postal_Bag = ?, Postal_Box = ?, Postal_Town = ?" & _
                           ", Postal_Code = ?,  Telephone_Number = ?,  TeleFax_Number = ?" & _
                           ",Telephone_HomeNumber = ?, CellPhone = ?,Municipality = ?" & _
                           ", Email = ?, yearupdated = ?, CentreManager = ?" & _
                           " Where NateMIS = ?")
                AddParameter(saveCommand, DataTypeEnum.adDouble, gEmisnumber)
                AddParameter(saveCommand, DataTypeEnum.adDouble, gProvCD)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, centreName)
                AddParameter(saveCommand, DataTypeEnum.adDouble, intHostCentreEMISNumber)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, accomodationType)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, CentreType)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, buildingOwnership)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, region)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, district)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, circuit)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, closestTown)
                AddParameter(saveCommand, DataTypeEnum.adSingle, distance)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Street)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Building)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Streetnumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Town)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Code)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Office)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_bag)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Box)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Town)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Code)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, telephone_number)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, fascimileNumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, telephone_HomeNumer)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, cellphonenumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, municipality)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, eMailAddress)
                ' The survey year is stored as text in yearupdated.
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, gYear.ToString)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, centreManager)
                AddParameter(saveCommand, DataTypeEnum.adDouble, gEmisnumber)
                saveCommand.Execute()
            Else

                ' The INSERT column order differs from the UPDATE order (ClosestTown and Distance
                ' come before Region, for example). Its 30 parameters follow this column list, not
                ' the UPDATE list.
                saveCommand = CreateCommand("Insert INTO tbl_General_Information(NatEmis, ProvinceCD, Centres_Name, HostCentre_EmisNo,AccommodationType,CentreType," & _
                         "BuildingOwnership,ClosestTown,Distance, Region, District, Circuit, Physical_building, Physical_streetnumber, Physical_Street," & _
                         "Physical_Town, Physical_Code,Postal_Box, Postal_Bag,Postal_office,Postal_town, Postal_Code, Telephone_Number,TeleFax_Number, " & _
                         " Telephone_HomeNumber, CellPhone, Email, Municipality,YearUpdated, CentreManager)" & _
                         "Values ( ?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)")
                AddParameter(saveCommand, DataTypeEnum.adDouble, gEmisnumber)
                AddParameter(saveCommand, DataTypeEnum.adDouble, gProvCD)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, centreName)
                AddParameter(saveCommand, DataTypeEnum.adDouble, intHostCentreEMISNumber)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, accomodationType)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, CentreType)
                AddParameter(saveCommand, DataTypeEnum.adSmallInt, buildingOwnership)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, closestTown)
                AddParameter(saveCommand, DataTypeEnum.adSingle, distance)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, region)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, district)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, circuit)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Building)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Streetnumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Street)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Town)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, physical_Code)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Box)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_bag)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Office)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Town)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, postal_Code)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, telephone_number)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, fascimileNumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, telephone_HomeNumer)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, cellphonenumber)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, eMailAddress)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, municipality)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, gYear.ToString)
                AddParameter(saveCommand, DataTypeEnum.adVarWChar, centreManager)
                saveCommand.Execute()
            End If
            ' Closed only on the success path. An exception thrown earlier skips this line.
            rs.Close()

            ' Save data to LogDataBase
            g_CentreName = centreName
            ' The saved name becomes the global centre name before the save is written to the log
            ' with the current user and time.
            SaveLogData(g_user, g_usercode, "tbl_General_Information", gEmisnumber, Now)

            ' Enable Next button
            cmdNext.Enabled = True

            ' Resetting the colour from yellow marks the grid as saved. The grid key events set it
            ' back to yellow.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
        Catch ex As Exception
            '***************************************************************************
            '*  Error has occured - please use the standard error handling routine here
            '*  Parameters:   Module Name where error occured
            '*                Error message as supplied by Visual Basic
            '*                Function or subroutine name where error occurred
            '*                Error number as supplied by Visual Basic
            '***************************************************************************
            ErrorMessage("frmGeneralInfo1", Err.Description, "SaveGeneralInfo Routine", Err.Number)
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Writes the province name into cell (7,8) whether or not a record exists. It then loads the
    ''' centre's row, if any, into the same cells that SaveGeneralInfo reads and enables Next. A
    ''' missing row leaves the grid unchanged apart from the province.
    ''' </summary>
    Private Sub GetGeneralInfo()

        Dim val_Renamed As Object

        Try
            gridCentre.SetText(7, 8, gprovince)

            Dim selectCommand As Command = CreateCommand("SELECT * FROM tbl_General_Information Where NatEMIS = ?")
            AddParameter(selectCommand, DataTypeEnum.adDouble, gEmisnumber)
            rs = selectCommand.Execute()

            If rs.EOF() = False Then

                '   Determine the contents of the variables
                gridCentre.SetText(3, 4, rs.Fields("Centres_Name").Value)
                ' The global centre name is taken from the database only when a row exists.
                ' Otherwise it keeps whatever value it had.
                g_CentreName = rs.Fields("Centres_Name").Value
                gridCentre.SetText(5, 5, rs.Fields("HostCentre_EmisNo").Value)

                val_Renamed = rs.Fields("AccommodationType").Value
                ' A null accommodation leaves all five row-7 answer cells blank. A stored value is
                ' turned back into an "X" by SetaccommodationType.
                If Not IsDbNull(val_Renamed) Then
                    SetaccommodationType(val_Renamed)
                End If

                gridCentre.SetText(3, 11, rs.Fields("CentreType").Value)
                gridCentre.SetText(3, 12, rs.Fields("buildingownership").Value)
                gridCentre.SetText(3, 13, rs.Fields("Region").Value)
                gridCentre.SetText(3, 14, rs.Fields("District").Value)
                gridCentre.SetText(3, 15, rs.Fields("Circuit").Value)
                gridCentre.SetText(3, 16, rs.Fields("ClosestTown").Value)
                gridCentre.SetText(3, 17, rs.Fields("Distance").Value)


                gridCentre.SetText(3, 20, rs.Fields("Postal_Box").Value)
                gridCentre.SetText(3, 21, rs.Fields("postal_bag").Value)
                gridCentre.SetText(3, 22, rs.Fields("Postal_Office").Value)
                gridCentre.SetText(3, 23, rs.Fields("Postal_Town").Value)
                gridCentre.SetText(8, 23, rs.Fields("Postal_Code").Value)

                gridCentre.SetText(3, 25, rs.Fields("Physical_Building").Value)
                gridCentre.SetText(3, 26, rs.Fields("Physical_Streetnumber").Value)
                gridCentre.SetText(3, 27, rs.Fields("Physical_Street").Value)
                gridCentre.SetText(3, 28, rs.Fields("Physical_Town").Value)
                gridCentre.SetText(8, 28, rs.Fields("Physical_Code").Value)

                gridCentre.SetText(3, 29, rs.Fields("Municipality").Value)
                gridCentre.SetText(3, 30, rs.Fields("CentreManager").Value)
                gridCentre.SetText(5, 31, rs.Fields("Telephone_Number").Value)
                gridCentre.SetText(5, 32, rs.Fields("TeleFax_Number").Value)
                gridCentre.SetText(5, 34, rs.Fields("Telephone_HomeNumber").Value)
                gridCentre.SetText(5, 35, rs.Fields("CellPhone").Value)
                gridCentre.SetText(3, 37, rs.Fields("email").Value)
                ' Next is enabled only when a stored record exists, so a new centre has to be
                ' saved before the user can move on.
                cmdNext.Enabled = True

            End If

            rs.Close()

        Catch ex As Exception
            '***************************************************************************
            '*  Error has occured - please use the standard error handling routine here
            '*  Parameters:   Module Name where error occured
            '*                Error message as supplied by Visual Basic
            '*                Function or subroutine name where error occurred
            '*                Error number as supplied by Visual Basic
            '***************************************************************************
            ErrorMessage("frmGeneralInfo1", Err.Description, "GetGeneralInfo Routine", Err.Number)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Builds a text command bound to the shared connection `cn`. The SQL uses "?" placeholders
    ''' that are filled positionally by AddParameter.
    ''' </summary>
    Private Function CreateCommand(ByVal sql As String) As Command
        Dim cmd As New Command()
        cmd.ActiveConnection = cn
        cmd.CommandText = sql
        cmd.CommandType = CommandTypeEnum.adCmdText
        Return cmd
    End Function

    Private Sub AddParameter(ByVal cmd As Command, ByVal type As DataTypeEnum, ByVal value As Object)
        Dim size As Integer = 0
        ' Only wide variable-length strings get a size: their length, but at least 1. For example,
        ' "Cape" gives 4 and an empty string gives 1, so the declared size is never zero. Numeric
        ' types pass a size of 0.
        If type = DataTypeEnum.adVarWChar Then size = Math.Max(1, Len(CStr(value)))
        ' Parameters are unnamed, so their order of appending is their binding order.
        cmd.Parameters.Append(cmd.CreateParameter("", type, ParameterDirectionEnum.adParamInput, size, value))
    End Sub

    Private Sub frmGeneralInfo1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub

    Private Sub gridGeneralInfo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        gridCentre.SetActiveCell(3, 4)

    End Sub
   
    ''' <summary>
    ''' Scans the odd columns 3 to 11 of row 7 for an "X" in either case and maps the column to a
    ''' stored code. Column 3 gives 1, 5 gives 2, 7 gives 5, 9 gives 3 and 11 gives 4. If several
    ''' cells are marked, the rightmost wins. For example, X in columns 5 and 9 returns 3.
    ''' </summary>
    Private Function GetAccommodation() As Short
        Dim col As Short
        Dim val_Renamed As Object
        Dim answered As Boolean = False
        Dim accom As Short

        For col = 3 To 11 Step 2
            val_Renamed = Nothing
            gridCentre.GetText(col, 7, val_Renamed)
            If val_Renamed = "X" Or val_Renamed = "x" Then
                Select Case col
                    Case 3
                        accom = 1
                        answered = True
                    Case 5
                        accom = 2
                        answered = True
                    Case 7
                        accom = 5
                        answered = True
                    Case 9
                        accom = 3
                        answered = True
                    Case 11
                        accom = 4
                        answered = True
                    Case Else
                        GetAccommodation = 0

                End Select
            End If
        Next
        ' An unanswered question shows a warning and returns 0, which SaveGeneralInfo treats as a
        ' reason not to save.
        If answered = False Then
            UserMessage("You have not answered Question 1.3 and this will be logged as an error unless completed.")

        Else
            ' answer OK
        End If

        Return accom
    End Function
	''' <summary>
	''' Reverses the mapping in GetAccommodation. For example, code 5 puts the "X" in column 7 and
	''' code 3 puts it in column 9. Any other code leaves row 7 untouched. Existing marks are not
	''' cleared first.
	''' </summary>
	Private Sub SetaccommodationType(ByRef vtype As Short)

        Select Case vtype
            Case 1

                gridCentre.setText(3, 7, "X")

            Case 2

                gridCentre.setText(5, 7, "X")

            Case 3

                gridCentre.setText(9, 7, "X")

            Case 4

                gridCentre.setText(11, 7, "X")

            Case 5

                gridCentre.setText(7, 7, "X")


        End Select

    End Sub

    ''' <summary>
    ''' A keystroke in the grid turns Save yellow to show unsaved changes. SaveGeneralInfo clears
    ''' this on success.
    ''' </summary>
    Private Sub gridCentre_KeyDownEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_KeyDownEvent) Handles gridCentre.KeyDownEvent
        cmdSave.BackColor = Color.Yellow
    End Sub

    Private Sub gridCentre_KeyPressEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridCentre.KeyPressEvent
        cmdSave.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Makes the five row-7 answer cells behave as a single-choice group. Typing "x" or "X" in one
    ''' normalises it to "X" and blanks the other four. Any other text in that cell is erased. Edits
    ''' outside row 7, or in its even columns, are ignored.
    ''' </summary>
    Private Sub gridCentre_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles gridCentre.EditChange
        Dim val_Renamed As Object
        Dim row As Short
        Dim col As Short
        val_Renamed = Nothing
        row = gridCentre.ActiveRow
        col = gridCentre.ActiveCol

        If row = 7 Then
            If col = 3 Then
                gridCentre.GetText(col, 7, val_Renamed)
                If val_Renamed = "X" Or val_Renamed = "x" Then
                    gridCentre.SetText(col, 7, "X")
                    gridCentre.SetText(5, 7, "")
                    ' After each SetText, the Col and Row properties move the grid's current-cell
                    ' pointer to the cell just cleared. SetText itself takes explicit coordinates,
                    ' so the writes do not depend on it.
                    gridCentre.Col = 5
                    gridCentre.Row = 7
                    gridCentre.SetText(7, 7, "")
                    gridCentre.Col = 7
                    gridCentre.Row = 7
                    gridCentre.SetText(9, 7, "")
                    gridCentre.Col = 9
                    gridCentre.Row = 7
                    gridCentre.SetText(11, 7, "")
                    gridCentre.Col = 11
                    gridCentre.Row = 7
                Else
                    gridCentre.SetText(col, 7, "")
                End If

            ElseIf col = 5 Then
                gridCentre.GetText(col, 7, val_Renamed)
                If val_Renamed = "X" Or val_Renamed = "x" Then
                    gridCentre.SetText(col, 7, "X")
                    gridCentre.SetText(3, 7, "")
                    gridCentre.Col = 3
                    gridCentre.Row = 7
                    gridCentre.SetText(7, 7, "")
                    gridCentre.Col = 7
                    gridCentre.Row = 7
                    gridCentre.SetText(9, 7, "")
                    gridCentre.Col = 9
                    gridCentre.Row = 7
                    gridCentre.SetText(11, 7, "")
                    gridCentre.Col = 11
                    gridCentre.Row = 7
                Else
                    gridCentre.SetText(col, 7, "")
                End If

            ElseIf col = 7 Then
                gridCentre.GetText(col, 7, val_Renamed)
                If val_Renamed = "X" Or val_Renamed = "x" Then
                    gridCentre.SetText(col, 7, "X")
                    gridCentre.SetText(3, 7, "")
                    gridCentre.Col = 3
                    gridCentre.Row = 7
                    gridCentre.SetText(5, 7, "")
                    gridCentre.Col = 5
                    gridCentre.Row = 7
                    gridCentre.SetText(9, 7, "")
                    gridCentre.Col = 9
                    gridCentre.Row = 7
                    gridCentre.SetText(11, 7, "")
                    gridCentre.Col = 11
                    gridCentre.Row = 7
                Else
                    gridCentre.SetText(col, 7, "")
                End If
            ElseIf col = 9 Then
                gridCentre.GetText(col, 7, val_Renamed)
                If val_Renamed = "X" Or val_Renamed = "x" Then
                    gridCentre.SetText(col, 7, "X")
                    gridCentre.SetText(3, 7, "")
                    gridCentre.Col = 3
                    gridCentre.Row = 7
                    gridCentre.SetText(5, 7, "")
                    gridCentre.Col = 5
                    gridCentre.Row = 7
                    gridCentre.SetText(7, 7, "")
                    gridCentre.Col = 7
                    gridCentre.Row = 7
                    gridCentre.SetText(11, 7, "")
                    gridCentre.Col = 11
                    gridCentre.Row = 7
                Else
                    gridCentre.SetText(col, 7, "")
                End If
            ElseIf col = 11 Then
                gridCentre.GetText(col, 7, val_Renamed)
                If val_Renamed = "X" Or val_Renamed = "x" Then
                    gridCentre.SetText(col, 7, "X")
                    gridCentre.SetText(3, 7, "")
                    gridCentre.Col = 3
                    gridCentre.Row = 7
                    gridCentre.SetText(5, 7, "")
                    gridCentre.Col = 5
                    gridCentre.Row = 7
                    gridCentre.SetText(7, 7, "")
                    gridCentre.Col = 7
                    gridCentre.Row = 7
                    gridCentre.SetText(9, 7, "")
                    gridCentre.Col = 9
                    gridCentre.Row = 7
                Else
                    gridCentre.SetText(col, 7, "")

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Cells in rows 9 to 11 of columns 3, 5 and 9 act as a single-choice province selector. A
    ''' click resets all nine to 0, marks the clicked one 1, flags unsaved changes and reads the
    ''' label cell into gprovince to set gProvCD.
    ''' </summary>
    Private Sub gridCentre_ClickEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_ClickEvent) Handles gridCentre.ClickEvent
        Dim col As Short
        Dim row As Short = gridCentre.ActiveRow
        col = gridCentre.ActiveCol

        If col = 3 Or col = 5 Or col = 9 Then
            If row = 9 Or row = 10 Or row = 11 Then
                gridCentre.SetText(3, 9, 0)
                gridCentre.SetText(3, 10, 0)
                gridCentre.SetText(3, 11, 0)
                gridCentre.SetText(5, 9, 0)
                gridCentre.SetText(5, 10, 0)
                gridCentre.SetText(5, 11, 0)
                gridCentre.SetText(9, 9, 0)
                gridCentre.SetText(9, 10, 0)
                gridCentre.SetText(9, 11, 0)
                cmdSave.BackColor = Color.Yellow
                gprovince = Nothing
                ' The label is taken from an earlier column of the clicked row. Column 9 reads
                ' column 6 (col - 3), while columns 3 and 5 read columns 2 and 4 (col - 1). For
                ' example, clicking (5,10) reads the label in (4,10).
                If col = 9 Then
                    gridCentre.GetText(col - 3, row, gprovince)
                    SetProvinceKey(gprovince)
                Else
                    gridCentre.GetText(col - 1, row, gprovince)
                    SetProvinceKey(gprovince)
                End If
                gridCentre.SetText(col, row, 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps an exact province name to codes 1 to 9, which SaveGeneralInfo stores as ProvinceCD. Any
    ''' name that matches no case, including different spelling or case, leaves gProvCD unchanged.
    ''' </summary>
    Private Sub SetProvinceKey(ByRef province As String)
        Select Case province
            Case "Western Cape"
                gProvCD = 1
            Case "Eastern Cape"
                gProvCD = 2
            Case "Northern Cape"
                gProvCD = 3
            Case "Free State"
                gProvCD = 4
            Case "KwaZulu Natal"
                gProvCD = 5
            Case "North West"
                gProvCD = 6
            Case "Gauteng"
                gProvCD = 7
            Case "Mpumalanga"
                gProvCD = 8
            Case "Limpopo"
                gProvCD = 9
        End Select
    End Sub
End Class
