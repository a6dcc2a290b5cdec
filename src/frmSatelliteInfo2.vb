' Shows and saves one satellite's survey answers on a single spread grid: internet access, three
' operating-time answers, days and hours of operation, the admin computer answer, longitude and
' latitude. Load opens the shared connection and fills the grid from tbl_Satellite_Time,
' tbl_Satellite_Duration and tbl_Satellite_information, keyed by the satellite number, which
' callers must set through SatelliteNumber before the form loads. Saving checks each required
' cell, then in one transaction deletes the satellite's time and duration rows, reinserts them
' from the grid and updates the information row. A yellow save button marks unsaved edits, and
' every navigation button checks it before leaving.
Option Strict Off
Option Explicit On
Public Class frmSatelliteInfo2
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Shared recordset for the two Get routines; each one assigns a new Recordset before opening
	''' it.
	''' </summary>
	Dim rs As ADODB.Recordset
	
	Private m_EMISNumber As Double
	''' <summary>
	''' Key for every query, delete and insert on this form; it is 0 until SatelliteNumber is set,
	''' which cmdPrevious treats as no satellite chosen.
	''' </summary>
	Private vSatelliteNumber As Short
	Private vSatelliteName As String
	Private m_mode As String
	
    ''' <summary>
    ''' Runs when the form is first shown, so vSatelliteNumber must already be set or every query
    ''' matches satellite 0.
    ''' </summary>
    Private Sub frmSatelliteInfo2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim rsLocal As New ADODB.Recordset

        'set screen caption
        Me.Text = gYear.ToString & " LANMERO Annual Survey [SATELLITE INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        'connect to database
        OpenCon()

        'set column header
        gridTimes.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        ' Rows 1 and 2 hold title text for printouts only; they stay hidden on screen and
        ' cmdPrintPage unhides them just around PrintSheet.
        gridTimes.Row = 1
        gridTimes.RowHidden = True

        'set column header
        gridTimes.SetText(1, 2, "Satellite Information")
        gridTimes.Row = 2
        gridTimes.RowHidden = True
        gridTimes.Height = 191

        ' Both routines need the connection opened above, since they query through cn.
        GetTimeOperational()
        GetDurationOperational()
        ' Puts the cursor on the internet access cell, the first question checked on save.
        gridTimes.SetActiveCell(6, 3)

        '**** Get Admin computer Info
        rsLocal.Open("Select AdminComputer, InternetAccess, Longitude, Latitude from tbl_Satellite_information where SatelliteNumber = " & vSatelliteNumber, cn)
        ' With no matching row these cells stay blank, so cmdSave_Click will refuse to save until
        ' they are filled.
        If rsLocal.EOF = False Then
            If IsDBNull(rsLocal.Fields("AdminComputer").Value) = False Then
                gridTimes.SetText(7, 9, rsLocal.Fields("AdminComputer").Value)
            End If
            If IsDBNull(rsLocal.Fields("InternetAccess").Value) = False Then
                gridTimes.SetText(6, 3, rsLocal.Fields("InternetAccess").Value)
            End If

            If IsDBNull(rsLocal.Fields("Longitude").Value) = False Then
                gridTimes.SetText(5, 12, rsLocal.Fields("Longitude").Value)
            End If

            If IsDBNull(rsLocal.Fields("Latitude").Value) = False Then
                gridTimes.SetText(5, 13, rsLocal.Fields("Latitude").Value)
            End If
        End If
        rsLocal.Close()


    End Sub

    ''' <summary>
    ''' Releases the connection opened in Load when the form closes.
    ''' </summary>
    Private Sub frmSatelliteInfo2_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub

    Public Property SatelliteName() As String
        Get
            SatelliteName = vSatelliteName
        End Get
        Set(ByVal Value As String)
            vSatelliteName = Value
        End Set
    End Property

    Public Property SatelliteNumber() As Short
        Get
            SatelliteNumber = vSatelliteNumber
        End Get
        Set(ByVal Value As Short)
            vSatelliteNumber = Value
        End Set
    End Property

    

    Public WriteOnly Property EmisNumber() As Double
        Set(ByVal Value As Double)
            m_EMISNumber = Value
        End Set
    End Property

    Public WriteOnly Property FormMode() As String
        Set(ByVal Value As String)
            m_mode = Value
        End Set
    End Property

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim vLongitude As Object
        Dim vLatitude As Object
        Dim vInternetAccess As Object

        Dim vDaysOperational As Object
        Dim vHoursOperational As Object
        Dim vTimeOperational As Object
        Dim vInmarOperational As Object
        Dim vInternetOperational As Object
        Dim vAdminComputer As Object
        Dim vTransLevel As Integer

        ' Errors are shown through ErrorMessage and not rethrown, so a failed save leaves the form
        ' open; an error after the deletes below undoes the whole save, keeping the saved answers.
        Try
            '****Check for completeness
            gridTimes.GetText(6, 3, vInternetAccess)
            ' Nothing means the cell returned no text at all.
            If vInternetAccess Is Nothing Then
                UserMessage("You must complete Question 1.19 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Val gives 0 for blank or non-numeric text, so "", "abc" and "0" all count as
            ' unanswered.
            If Val(vInternetAccess) = 0 Then
                UserMessage("You must complete Question 1.19 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Time answers sit in row 5 at columns 3, 6 and 9, the same cells GetTimeOperational
            ' fills for codes 1, 2 and 3.
            gridTimes.GetText(3, 5, vTimeOperational)
            gridTimes.GetText(6, 5, vInmarOperational)
            gridTimes.GetText(9, 5, vInternetOperational)

            ' These checks catch only cells with no text; zero values here are accepted and saved
            ' as 0.
            If vTimeOperational Is Nothing Or vInmarOperational Is Nothing Or vInternetOperational Is Nothing Then
                UserMessage("You must complete all questions in Question 1.20 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            gridTimes.GetText(7, 7, vDaysOperational)
            gridTimes.GetText(7, 8, vHoursOperational)
            gridTimes.GetText(7, 9, vAdminComputer)

            If vDaysOperational Is Nothing Or vHoursOperational Is Nothing Then
                UserMessage("You must complete all questions in Question 1.21 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Either zero blocks the save, e.g. 5 days with 0 hours is rejected.
            If Val(vDaysOperational) = 0 Or Val(vHoursOperational) = 0 Then
                UserMessage("You must complete all questions in Question 1.21 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If


            If vAdminComputer Is Nothing Then
                UserMessage("You must complete Question 1.22 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            If Val(vAdminComputer) = 0 Then
                UserMessage("You must complete Question 1.22 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            gridTimes.GetText(5, 12, vLongitude)
            gridTimes.GetText(5, 13, vLatitude)

            If vLongitude Is Nothing Or vLatitude Is Nothing Then
                UserMessage("You must complete all questions in Question 1.23 to continue")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' The comparison converts the cell text to a number, so 16 passes (above 15.999999),
            ' 33.9 passes, and 34 or 15.5 fail.
            If vLongitude <= 15.999999 Or vLongitude >= 34 Then
                UserMessage("Longitude value must be between 16 and 33")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            ' Accepts values above -35.000001 and below -21.999999, e.g. -35 and -22 pass while
            ' -21.5 or -36 fail.
            If vLatitude <= -35.000001 Or vLatitude >= -21.999999 Then
                UserMessage("Latitude value must be between -35 and -22")
                cmdSave.BackColor = System.Drawing.Color.Yellow
                Exit Sub
            End If

            '****Delete recs before saving
            vTransLevel = cn.BeginTrans()
            ' Old rows go first so the inserts below replace them rather than adding duplicates
            ' for the same satellite.
            DeleteRec("tbl_Satellite_Duration", 15, Val(vSatelliteNumber))
            DeleteRec("tbl_Satellite_Time", 15, Val(vSatelliteNumber))


            '****Save satellite hours
            SaveTimeOperational()
            SaveDurationOperational()

            '****Save Satellite info
            cn.Execute("Update tbl_Satellite_Information set " & _
                       "AdminComputer = " & Str(Val(vAdminComputer)) & ", " & _
                       "InternetAccess = " & Str(Val(vInternetAccess)) & ", " & _
                       "Longitude = " & Str(Val(vLongitude)) & ", " & _
                       "Latitude = " & Str(Val(vLatitude)) & _
                       " where SatelliteNumber = " & vSatelliteNumber)
            cn.CommitTrans()

            ' Restoring the normal colour is what marks the page as saved for the navigation
            ' checks.
            cmdSave.BackColor = System.Drawing.SystemColors.Control

        Catch ex As Exception
            'trap error
            ErrorMessage("frmSatelliteInfo2", Err.Description, "Save Data Routine", Err.Number)
            If vTransLevel > 0 Then cn.RollbackTrans()

        End Try
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click

        ' CheckSaveButton receives the save button, whose yellow colour records unsaved edits;
        ' False keeps the user on this page.
        If CheckSaveButton(cmdSave, Me) = False Then
            Exit Sub
        End If

        ' Comparing a Short with Nothing compares with 0, so with no satellite number the button
        ' does nothing.
        If vSatelliteNumber <> Nothing Then

            '*******Close data connection
            CloseCon()

            ' Hands the same satellite to the first information page in edit mode, then disposes
            ' this form.
            With frmSatelliteInfo1
                .SatelliteNumber = vSatelliteNumber
                .SatelliteName = vSatelliteName
                .FormMode = "Edit"
                .EmisNumber = gEmisnumber
                .Show()
                Me.Dispose()
            End With

            Exit Sub
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click

        If CheckSaveButton(cmdSave, Me) = False Then
            Exit Sub
        End If

        With frmSelectSatellite
            ' The selection form loads its satellites through cn, so the connection is opened
            ' before GetSatellites.
            Call OpenCon()
            .GetSatellites()
            .Show()
            Me.Dispose()
        End With
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click

        Dim dlg As DialogResult

        Try
            Dim ps As New System.Drawing.Printing.PrintDocument

            Dim pd As New PrintDialog
            pd.Document = ps
            'Show the dialog.
            If (pd.ShowDialog() = Windows.Forms.DialogResult.OK) Then

                ' Title rows are shown only for the printout and hidden again straight after it.
                gridTimes.Row = 1
                gridTimes.RowHidden = False
                gridTimes.Row = 2
                gridTimes.RowHidden = False
                gridTimes.PrintSheet()
                gridTimes.Row = 1
                gridTimes.RowHidden = True
                gridTimes.Row = 2
                gridTimes.RowHidden = True

            ElseIf (dlg = Windows.Forms.DialogResult.Cancel) Then

                Exit Sub

            End If


        Catch ex As Exception
            'trap error
            ErrorMessage("frmSatelliteInfo2", Err.Description, "Print Routine", Err.Number)

        End Try
    End Sub

    Private Sub GetDurationOperational()
        Try
            rs = New ADODB.Recordset

            '*****Get answers
            rs.Open("SELECT * FROM tbl_Satellite_Duration where SatelliteNumber =" & vSatelliteNumber & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)

            '**** add answers if records exist
            If rs.EOF = False Then
                gridTimes.SetText(7, 7, rs.Fields("DaysOperational").Value)
                gridTimes.SetText(7, 8, rs.Fields("HoursOperational").Value)
            End If
            rs.Close()


        Catch ex As Exception
            'trap error
            ErrorMessage("frmSatelliteInfo2", Err.Description, "GetTimeOperational Routine", Err.Number)

        End Try
    End Sub
    Private Sub SaveDurationOperational()

        Dim vDaysOperational As Object
        Dim vHoursOperational As Object

        gridTimes.GetText(7, 7, vDaysOperational)
        gridTimes.GetText(7, 8, vHoursOperational)

        ' Days are stored as a number through Val while hours are stored as quoted text through
        ' safesql. No Try here, so a failure reaches cmdSave_Click's handler, which rolls the
        ' transaction back.
        cn.Execute("INSERT INTO tbl_Satellite_Duration(SatelliteNumber,CaptureCD,ProvinceCD,DaysOperational,HoursOperational,DataYear)VALUES (" & vSatelliteNumber & "," & gcaptureCD & "," & gProvCD & "," & Val(vDaysOperational) & ",'" & safesql(vHoursOperational) & "'," & gYear & ")")

        ' Logs the change against the satellite number.
        SaveLogData(g_user, g_usercode, "tbl_Satellite_Duration", Val(vSatelliteNumber), Now)
    End Sub

    Private Sub GetTimeOperational()
        Dim vCol As Short

        Try
            rs = New ADODB.Recordset

            '****Capture Manual Data
            rs.Open("SELECT * FROM tbl_Satellite_Time where SatelliteNumber =" & vSatelliteNumber & "  and DataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)
            Do While Not rs.EOF
                ' TimeOperationalCD picks the grid column: 1 to column 3, 2 to column 6, 3 to
                ' column 9, all on row 5.
                Select Case rs.Fields("TimeOperationalCD").Value
                    Case 1 : vCol = 3
                    Case 2 : vCol = 6
                    Case 3 : vCol = 9
                End Select
                ' Each matching row fills one cell; a later row with the same code overwrites the
                ' earlier value.
                gridTimes.SetText(vCol, 5, rs.Fields("answer").Value)
                rs.MoveNext()
            Loop
            rs.Close()

        Catch ex As Exception
            'trap error
            ErrorMessage("frmSatelliteInfo1", Err.Description, "GetTimeOperational Routine", Err.Number)

        End Try
    End Sub

    Private Sub SaveTimeOperational()

        Dim vHoursOperational As Object
        Dim vInmarOperational As Object
        Dim vInternetOperational As Object

        Try
            gridTimes.GetText(3, 5, vHoursOperational)
            gridTimes.GetText(6, 5, vInmarOperational)
            gridTimes.GetText(9, 5, vInternetOperational)

            '*****Save as many recs as required
            cn.Execute("INSERT INTO tbl_Satellite_Time(SatelliteNumber,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)VALUES (" & vSatelliteNumber & "," & gcaptureCD & "," & gProvCD & ",1," & Str(Val(vHoursOperational)) & "," & gYear & ")")

            '*****Save as many recs as required
            cn.Execute("INSERT INTO tbl_Satellite_Time(SatelliteNumber,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)VALUES (" & vSatelliteNumber & "," & gcaptureCD & "," & gProvCD & ",2," & Str(Val(vInmarOperational)) & "," & gYear & ")")

            cn.Execute("INSERT INTO tbl_Satellite_Time(SatelliteNumber,CaptureCD,ProvinceCD,TimeOperationalCD,Answer,DataYear)VALUES (" & vSatelliteNumber & "," & gcaptureCD & "," & gProvCD & ",3," & Str(Val(vInternetOperational)) & "," & gYear & ")")

            ' This log entry is keyed by the global EMIS number, unlike the duration log, which
            ' uses the satellite number.
            SaveLogData(g_user, g_usercode, "tbl_Satellite_Time", gEmisnumber, Now)

        Catch ex As Exception
            'trap error
            ErrorMessage("frmSatelliteInfo1", Err.Description, "SaveSatelliteInfo Routine", Err.Number)
            ' cmdSave_Click then undoes the save, so the page stays unsaved
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Any keystroke in the grid marks the page as unsaved until the next successful save.
    ''' </summary>
    Private Sub gridTimes_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridTimes.KeyPressEvent
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Moves on to the annexure form only after the same unsaved-changes check as the other
    ''' navigation buttons.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If CheckSaveButton(cmdSave, Me) = False Then
            Exit Sub
        End If

        frmAnnexure.Show()
        Me.Dispose()
    End Sub

End Class
