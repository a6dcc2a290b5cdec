''' <summary>
''' Shows and saves the second general-information page of the annual survey for the centre given by
''' gEmisnumber, gYear and gcaptureCD, using the spread control gridTimes for entry, with cells
''' addressed as column then row. On load, four Get routines each fill their own cells from one
''' table through the shared recordset rs and cn, and a general-information row supplies internet
''' access, admin computer and coordinates. cmdSave_Click validates the grid first, then deletes,
''' re-inserts through the four Save routines and finally updates tbl_general_Information. A yellow
''' cmdSave marks unsaved edits, and the navigation buttons leave only when CheckSaveButton returns
''' True.
''' </summary>
Public Class frmGeneralInfo2
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Shared by every Get routine; each replaces it with a new recordset and closes it before
	''' returning, so they are called one after another.
	''' </summary>
	Dim rs As ADODB.Recordset
	
	Private Sub frmGeneralInfo2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Centre form on screen
		Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
		Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
		
        'Set the form title with details of whch ojb& was selected
		Me.Text = gYear.ToString & " LANMERO Annual Survey [GENERAL INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
		
        ' Runs before the Get routines and the query below, which all execute against cn; CloseCon
        ' is called from the FormClosed handler.
        OpenCon()
		
		'setup the grid
		gridTimes.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
		' Rows 1 and 2 carry header text for the printout only; cmdPrintPage_Click unhides them
		' around PrintSheet.
		gridTimes.Row = 1
		gridTimes.RowHidden = True
        gridTimes.SetText(1, 2, "General Information")
        gridTimes.Row = 2
        gridTimes.RowHidden = True
        gridTimes.Height = 455
        'get neccessary information
        'to display on the forms
        Dim Rstemp As ADODB.Recordset
        ' The Get routines catch and report their own errors, so this Catch mainly sees failures
        ' of the general-information query.
        Try
            Rstemp = New ADODB.Recordset
            GetCentreManagement()
            GetTimeOperational()
            GetDurationOperational()
            GetAnnualFee()
            ' Puts the cursor on column 3, row 5, the first time-operational answer.
            gridTimes.SetActiveCell(3, 5)

            ' Unlike the Get routines, this row is selected by natemis alone, not by year or
            ' capture ID, and only the first row returned is used.
            Rstemp.Open("Select AdminComputer, InternetAccess, Longitude, Latitude from tbl_general_information where natemis = " & gEmisnumber, cn)
            If Rstemp.EOF <> True Then
                ' Each field is written only when not NULL, so unanswered items keep blank cells;
                ' these positions match the ones read back in cmdSave_Click.
                If Not IsDBNull(Rstemp.Fields("AdminComputer").Value) Then gridTimes.SetText(9, 9, Rstemp.Fields("AdminComputer").Value)
                If Not IsDBNull(Rstemp.Fields("InternetAccess").Value) Then gridTimes.SetText(6, 3, Rstemp.Fields("InternetAccess").Value)
                If Not IsDBNull(Rstemp.Fields("Longitude").Value) Then gridTimes.SetText(6, 29, Rstemp.Fields("Longitude").Value)
                If Not IsDBNull(Rstemp.Fields("Latitude").Value) Then gridTimes.SetText(6, 30, Rstemp.Fields("Latitude").Value)
            End If

            Rstemp.Close()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        
    End Sub


    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' The form is disposed only when CheckSaveButton returns True; otherwise it stays open.
        If CheckSaveButton(cmdSave, Me) Then
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Same guard as the menu button; this form is closed before the staff page is shown.
        If CheckSaveButton(cmdSave, Me) Then
            Me.Close()
            frmStaff.Show()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) Then
            Me.Dispose()
            frmGeneralInfo1.Show()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim Result As DialogResult
        Try
            Dim prntDoc As New Drawing.Printing.PrintDocument()
            Dim prntDialog As New PrintDialog()
            'Set the PrintDialog object's document property
            prntDialog.Document = prntDoc
            'Display the print dialog
            If prntDialog.ShowDialog() = DialogResult.OK Then

                'Print the form (for printers that do not
                'support color printing, "color" will be
                'printed as grayscale shades)
                gridTimes.Row = 1
                ' The header rows are unhidden just for PrintSheet and hidden again after, so the
                ' on-screen grid looks unchanged.
                gridTimes.RowHidden = False

                gridTimes.Row = 2
                gridTimes.RowHidden = False

                gridTimes.PrintSheet()

                gridTimes.Row = 1
                gridTimes.RowHidden = True

                gridTimes.Row = 2
                gridTimes.RowHidden = True
            ElseIf Result = DialogResult.Cancel Then
                Return
            End If
        Catch ex As Exception
            ' Errors from the dialog or printing are reported with the Err object's description
            ' and number.
            ErrorMessage("frmGeneralInfo2", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'declare the temp variables that hold the
        'information in the grid
        'before it is saved in the database
        Dim AdminComputer As Object = Nothing
        Dim OtherManagement As Object = Nothing
        Dim TimeOperational1 As Object = Nothing
        Dim InternetAccess As Object = Nothing
        Dim TimeOperational2 As Object = Nothing
        Dim TimeOperational3 As Object = Nothing
        Dim CentreHours As Object = Nothing
        Dim CentreDays As Object = Nothing
        Try

            'check if centre is operational yes or no
            gridTimes.GetText(6, 3, InternetAccess)
            ' Val turns blank or non-numeric text into 0, so an empty answer fails here; each
            ' failed check turns cmdSave yellow and returns before anything is deleted or written.
            If Val(InternetAccess) = 0 Then
                UserMessage("You must complete Question 1.21 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            'check if centre management is answered
            gridTimes.GetText(3, 5, TimeOperational1)
            gridTimes.GetText(6, 5, TimeOperational2)
            gridTimes.GetText(9, 5, TimeOperational3)
            ' This test looks for Nothing rather than Val = 0; SaveTimeOperational later stores
            ' each of these cells through Val.
            If TimeOperational1 Is Nothing Or TimeOperational2 Is Nothing Or TimeOperational3 Is Nothing Then
                UserMessage("You must complete all questions in Question 1.22 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            'check if hours and days of operations has been answered in 1.23
            gridTimes.GetText(9, 7, CentreDays)
            gridTimes.GetText(9, 8, CentreHours)
            gridTimes.GetText(9, 9, AdminComputer)
            If Val(CentreDays) = 0 Or Val(CentreHours) = 0 Then
                UserMessage("You must complete all questions in Question 1.23 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            'check if answers made to 1.24
            If Val(AdminComputer) = 0 Then
                UserMessage("You must complete Question 1.24 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            'check if 1.26.9 has been answered if yes is ticked
            Dim CMOther As Object = Nothing
            gridTimes.GetText(9, 25, OtherManagement)
            gridTimes.GetText(3, 25, CMOther)
            ' Column 9, row 25 is the flag for the other management option and column 3, row 25
            ' its free text; a flag of 1 requires the text.
            If OtherManagement = 1 Then
                If String.IsNullOrEmpty(CMOther) Then
                    UserMessage("You must specify value for other centre management in Question 1.26.9 to continue")
                    cmdSave.BackColor = System.Drawing.Color.Yellow
                    Exit Sub
                End If
            End If

            'check if 1.27 is completed
            Dim Longitude As Object = Nothing
            Dim Latitude As Object = Nothing
            gridTimes.GetText(6, 29, Longitude)
            gridTimes.GetText(6, 30, Latitude)

            ' Val returns 0 for blank text, so empty coordinates stop here before the range checks
            ' compare the raw cell values.
            If Val(Longitude) = 0 Or Val(Latitude) = 0 Then
                UserMessage("You must complete all questions in Question 1.27 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Both bounds are exclusive and sit just past whole numbers: 16 passes, 15.999999
            ' fails, and 33.5 passes because only 34 and above fail.
            If Longitude <= 15.999999 Or Longitude >= 34 Then
                UserMessage("Longitude value must be between 16 and 33")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Accepted latitudes lie above -35.000001 and below -21.999999, so -35, -22 and -26.1
            ' pass while -21.5 fails.
            If Latitude <= -35.000001 Or Latitude >= -21.999999 Then
                UserMessage("Latitude value must be between -35 and -22")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If



            ' Runs only after every check above has passed; the Save routines below then insert
            ' new rows into these same four tables.
            DeleteRec("tbl_CentreManagement", 2, "")
            DeleteRec("tbl_Duration_operational", 2, "")
            DeleteRec("tbl_Time_Operational", 2, "")
            DeleteRec("tbl_Annual_Fee", 2, "")

            'save tbl_Time_Operational
            SaveTimeOperational()

            'save data to tbl_CentreManagement
            SaveCentreManagement()

            'save base data to tbl_Duration_Time_Operational
            SaveDurationOperational()

            'SaveAnnual Fee
            SaveAnnualFees()

            'save the general grid information
            Dim LongitudeValue As Double = CDbl(Longitude)
            Dim LatitudeValue As Double = CDbl(Latitude)
            cn.Execute("Update tbl_general_Information set AdminComputer = " & Val(AdminComputer) & ", InternetAccess = " & Val(InternetAccess) & ", Longitude = " & LongitudeValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ", Latitude = " & LatitudeValue.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " where natemis = " & gEmisnumber)

        Catch ex As Exception
            ' Any exception, including from the update, is reported here; statements already
            ' executed before it are not undone.
            ErrorMessage("frmGeneralInfo2", Err.Description, "Save Data Routine", Err.Number)
        End Try

    End Sub

    ''' <summary>
    ''' Loads one fee per level into row 14 at column LevelCD + 1; for example LevelCD 3 lands in
    ''' column 4, which SaveAnnualFees reads back as level 4 - 1 = 3.
    ''' </summary>
    Private Sub GetAnnualFee()
        Dim i As Short
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM tbl_Annual_Fee where NatEMIS =" & gEmisnumber & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)
            While rs.EOF <> True
                i = rs.Fields("LevelCD").Value + 1
                gridTimes.SetText(i, 14, (rs.Fields("Fee").Value).ToString)
                rs.MoveNext()
            End While
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmGeneralInfo2", Err.Description, "Get Annual Fee Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first matching row only; days go to column 9, row 7 and hours to column 9, row 8,
    ''' the cells checked in cmdSave_Click.
    ''' </summary>
    Private Sub GetDurationOperational()

        Try
            rs = New ADODB.Recordset

            rs.Open("SELECT * FROM tbl_Duration_Operational where NatEMIS =" & gEmisnumber & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)

            If rs.EOF <> True Then
                gridTimes.SetText(9, 7, rs.Fields("DaysOperational").Value)
                gridTimes.SetText(9, 8, rs.Fields("HoursOperational").Value)
            End If
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmGeneralInfo2", Err.Description, "GetTimeOperational Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Pairs with the OpenCon call in the Load handler.
    ''' </summary>
    Private Sub frmGeneralInfo2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub

    ''' <summary>
    ''' Codes below 9 are yes/no answers placed in column 9 at row code + 16, so code 1 goes to row
    ''' 17 and code 8 to row 24. Any other code is the other option: an answer of "2" means no and
    ''' clears the text cell, while anything else is the specified text, shown in column 3, row 25
    ''' with the flag set to 1, mirroring how SaveCentreManagement writes code 9.
    ''' </summary>
    Private Sub GetCentreManagement()
        Dim z As Short

        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM tbl_CentreManagement where NatEMIS =" & gEmisnumber & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)
            While rs.EOF <> True
                'this is for questions 1.26
                If rs.Fields("centremanagementCd").Value < 9 Then
                    z = rs.Fields("CentreManagementCD").Value + 16
                    gridTimes.SetText(9, z, rs.Fields("answer").Value)
                ElseIf rs.Fields("answer").Value.ToString = "2" Then
                    gridTimes.SetText(9, 25, rs.Fields("answer").Value)
                    gridTimes.SetText(3, 25, "")
                Else
                    'this was for question 2.26.9 which had extra field to specify others this was stored in 2.26.9.1
                    gridTimes.SetText(3, 25, rs.Fields("answer").Value)
                    gridTimes.SetText(9, 25, "1") 'indicate that other was selected
                End If
                rs.MoveNext()
            End While
            rs.Close()

        Catch ex As Exception
            ErrorMessage("frmGeneralInfo1", Err.Description, "GetTimeOperational Routine", Err.Number)
            Exit Sub
        End Try

    End Sub

    Private Sub gridTimes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        gridTimes.SetActiveCell(6, 3)
    End Sub


    ''' <summary>
    ''' Days are stored as a number through Val, so blank becomes 0, while hours go in as quoted
    ''' text through SafeSQL.
    ''' </summary>
    Private Sub SaveDurationOperational()
        Dim days As Object = Nothing
        Dim hours As Object = Nothing

        gridTimes.GetText(9, 7, days)
        gridTimes.GetText(9, 8, hours)

        'save the data for this row
        cn.Execute("INSERT INTO tbl_Duration_Operational(NatEMIS,CaptureCD,ProvinceCD,DaysOperational,HoursOperational,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & Val(days) & _
                ",'" & SafeSQL(hours) & "'," & gYear & ")")

        ' Logs the write with the current user and time, as each Save routine does after its
        ' inserts.
        SaveLogData(g_user, g_usercode, "tbl_Duration_Operational", gEmisnumber, Now)
    End Sub

    ''' <summary>
    ''' Scans columns 2 to 9 of row 14 and inserts one row per non-blank fee with LevelCD = column -
    ''' 1, so column 2 gives level 1. Blank fees are skipped, and if all are blank the user is
    ''' warned but the save continues.
    ''' </summary>
    Private Sub SaveAnnualFees()
        Dim z As Short
        Dim flag As Boolean = False
        For z = 2 To 9
            Dim TheValue As Object = Nothing
            gridTimes.GetText(z, 14, TheValue)
            Dim Level As Short = z - 1
            If Trim(TheValue) <> "" Then
                flag = True
                cn.Execute("INSERT INTO tbl_Annual_Fee(NatEMIS,CaptureCD,ProvinceCD,LevelCD,Fee,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & Level & _
                 ",'" & SafeSQL(TheValue) & "'," & gYear & ")")

            End If
        Next
        If flag = False Then
            UserMessage("You have not answered Question 1.25 and this will be logged as an error unless corrected and saved.")
        End If
        ' As the last Save routine called by cmdSave_Click, this resets the button from yellow to
        ' the normal colour to mark the page as saved.
        cmdSave.BackColor = System.Drawing.SystemColors.Control

        SaveLogData(g_user, g_usercode, "tbl_Annual_Fee", gEmisnumber, Now)
    End Sub

    ''' <summary>
    ''' Maps TimeOperationalCD 1, 2 and 3 to columns 3, 6 and 9 of row 5, the same cells
    ''' SaveTimeOperational reads.
    ''' </summary>
    Private Sub GetTimeOperational()
        Dim r As Short
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM tbl_Time_Operational where NatEMIS =" & gEmisnumber & "  and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)

            While rs.EOF <> True
                'this is to determine which row will be filled
                Dim value As Object = rs.Fields("TimeOperationalCD").Value
                If value = 1 Then
                    r = 3
                ElseIf value = 2 Then
                    r = 6
                ElseIf value = 3 Then
                    r = 9
                End If
                gridTimes.SetText(r, 5, rs.Fields("answer").Value)
                rs.MoveNext()
            End While
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmGeneralInfo1", Err.Description, "GetTimeOperational Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Always writes three rows, codes 1 to 3, from columns 3, 6 and 9 of row 5; Val stores blank
    ''' or non-numeric text as 0.
    ''' </summary>
    Private Sub SaveTimeOperational()
        Try
            Dim First, Second, third As Object
            First = Nothing
            Second = Nothing
            third = Nothing
            gridTimes.GetText(3, 5, First)
            gridTimes.GetText(6, 5, Second)
            gridTimes.GetText(9, 5, third)

            'save the data for this row
            cn.Execute("INSERT INTO tbl_Time_operational(NatEMIS,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & _
              ",1," & Val(First) & "," & gYear & ")")
            cn.Execute("INSERT INTO tbl_Time_operational(NatEMIS,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & _
                 ",2," & Val(Second) & "," & gYear & ")")
            cn.Execute("INSERT INTO tbl_Time_operational(NatEMIS,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & _
                  ",3," & Val(third) & "," & gYear & ")")

            ' Moving on to the staff page is enabled once these rows are written.
            cmdNext.Enabled = True
            SaveLogData(g_user, g_usercode, "tbl_Time_operational", gEmisnumber, Now)

        Catch ex As Exception
            ErrorMessage("frmGeneralInfo1", Err.Description, "SaveGeneralInfo Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes one row per option 1 to 8 from rows 17 to 24 of column 9 (CentreKey = row - 16),
    ''' storing anything other than "1" as "2". Flag records whether any option is 1 so the user can
    ''' be warned when none is chosen.
    ''' </summary>
    Private Sub SaveCentreManagement()
        Dim Flag As Boolean
        Try
            For y As Short = 17 To 24
                Dim value As Object = Nothing
                gridTimes.GetText(9, y, value)
                Dim CentreKey As Short = y - 16
                If value <> "1" Then
                    value = "2"
                    If Flag = False Then
                        Flag = False
                    End If
                Else
                    Flag = True
                End If

                'save the data for this row
                cn.Execute("INSERT INTO tbl_CentreManagement(NatEMIS,CaptureCD,ProvinceCD,CentreManagementCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & CentreKey & _
                   ",'" & SafeSQL(value) & "'," & gYear & ")")
            Next

            Dim Others As Object = Nothing
            gridTimes.GetText(9, 25, Others)
            ' Option 9 is written only when its flag cell has content: a flag of 2 stores answer
            ' '2' and clears the text, otherwise the free text itself is stored, which
            ' GetCentreManagement reads back as a yes. A non-numeric flag makes Short.Parse throw
            ' into the Catch after rows 1 to 8 are already inserted.
            If Len(Others) <> 0 Then
                If Short.Parse(Others) = 2 Then
                    cn.Execute("INSERT INTO tbl_CentreManagement(NatEMIS,CaptureCD,ProvinceCD,CentreManagementCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & ",9," & _
                        "'" & 2 & "'," & gYear & ")")
                    gridTimes.SetText(3, 25, "")
                Else
                    Dim value1 As Object = Nothing
                    gridTimes.GetText(3, 25, value1)
                    If String.IsNullOrEmpty(value1) = False Then
                        cn.Execute("INSERT INTO tbl_CentreManagement(NatEMIS,CaptureCD,ProvinceCD,CentreManagementCD,Answer,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & ",9," & _
                       "'" & SafeSQL(value1) & "'," & gYear & ")")
                    Else
                        UserMessage("You have not specified the centre management in 1.26.9 and this will be logged as an error unless corrected and saved.")
                    End If
                    
                End If
                ' Any filled option 9 flag, even 2, counts as answered for the warning below.
                Flag = True
            End If
            If Flag = False Then
                UserMessage("You have not answered yes to any of the options in Question 1.26 and this will be logged as an error unless corrected and saved.")
            End If

            SaveLogData(g_user, g_usercode, "tbl_CentreManagement", gEmisnumber, Now)

        Catch ex As Exception
            ErrorMessage("frmGeneralInfo1", Err.Description, "SaveGeneralInfo Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Any key press marks the page as having unsaved changes.
    ''' </summary>
    Private Sub gridTimes_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridTimes.KeyPressEvent
        cmdSave.BackColor = Color.Yellow
    End Sub
    'handles validation of data entry
    Private Sub gridTimes_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles gridTimes.EditChange
        ' Rows 17 to 25 hold 1/2 answers in the edited column; a value outside 1 to 2, including
        ' blank since Val gives 0, is replaced with "2", so typing 3 in row 20 leaves 2.
        Dim row As Short = gridTimes.ActiveRow
        Dim col As Short = gridTimes.ActiveCol
        Dim value As Object = Nothing
        If row = 17 Then
            gridTimes.GetText(col, 17, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 17, "2")
        ElseIf row = 18 Then
            gridTimes.GetText(col, 18, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 18, "2")
        ElseIf row = 19 Then
            gridTimes.GetText(col, 19, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 19, "2")
        ElseIf row = 20 Then
            gridTimes.GetText(col, 20, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 20, "2")
        ElseIf row = 21 Then
            gridTimes.GetText(col, 21, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 21, "2")
        ElseIf row = 22 Then
            gridTimes.GetText(col, 22, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 22, "2")
        ElseIf row = 23 Then
            gridTimes.GetText(col, 23, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 23, "2")
        ElseIf row = 24 Then
            gridTimes.GetText(col, 24, value)
            If Val(value) < 1 Or Val(value) > 2 Then gridTimes.SetText(col, 24, "2")
        ElseIf row = 25 Then
            gridTimes.GetText(col, 25, value)
            ' Row 25 compares the raw value, so blank or non-numeric text makes the late-bound
            ' comparison throw; the empty Catch then leaves the cell as typed instead of forcing
            ' "2".
            Try
            If value < 1 Or value > 2 Then gridTimes.SetText(col, 25, "2")
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
