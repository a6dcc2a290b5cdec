''' <summary>
''' Lists the satellite centres stored under the current main centre in a grid and sends the user to
''' frmSatelliteInfo1 to add or edit one, or deletes the selected one. Load opens the shared
''' connection `cn` and fills the grid through GetSatellites, and closing the form closes that
''' connection. Adding asks for a name and checks it with testSatelliteName; an existing name is
''' resolved with getSatelliteNumber and opens Edit mode, while a new one opens New mode. Edit and
''' Delete read the satellite number and name from columns 1 and 2 of the grid's active row.
''' vSatelliteName and vSatelliteNumber hold the last values read by these handlers.
''' </summary>
Public Class frmSelectSatellite

    ''' <summary>
    ''' Shared by GetSatellites, testSatelliteName and getSatelliteNumber. Each replaces it with a
    ''' new Recordset and closes it at the end of a normal run.
    ''' </summary>
    Private rs As ADODB.Recordset
    Private vSatelliteName As String
    Private vSatelliteNumber As String

    Public Sub frmSelectSatellite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Me.Text = gYear.ToString() & " LANMERO Annual Survey [SATELLITE LIST] - (Emis Number = " & gEmisnumber & ",  " & "CaptureID = " & gcaptureCD & ")"
        OpenCon()
        GetSatellites()
    End Sub

    Private Sub frmSelectSatellite_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub

    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        ' InputBox gives an empty string both on Cancel and on blank input, so both cases end at
        ' the message below.
        vSatelliteName = InputBox("Please enter the name of the satellite")
        If vSatelliteName = "" Then
            UserMessage("You must enter a satellite name to continue")
        Else
            'check if a satellite of this name already exists
            'if the name does not exist call the the form with all info boxes empty

            If testSatelliteName(vSatelliteName) = False Then
                Dim frm As frmSatelliteInfo1
                ' frm refers to the default instance of frmSatelliteInfo1, so the properties set
                ' through frm are on the same form that frmSatelliteInfo1.Show() displays.
                frm = frmSatelliteInfo1
                ' Number 0 marks a satellite with no stored row yet. cmdEdit treats 0 the same way
                ' as having no satellite selected.
                frm.SatelliteNumber = 0
                frm.SatelliteName = vSatelliteName
                frm.EmisNumber = gEmisnumber
                frm.FormMode = "New"
                frmSatelliteInfo1.Show()
                Me.Dispose()
                frm = Nothing
            Else
                'call the form with the existing information in all boxes
                Dim frm As frmSatelliteInfo1
                frm = frmSatelliteInfo1
                frm.SatelliteName = vSatelliteName
                ' The number is looked up by name within this centre, so the detail form opens on
                ' the stored record.
                frm.SatelliteNumber = getSatelliteNumber(vSatelliteName)
                frm.EmisNumber = gEmisnumber
                frm.FormMode = "Edit"
                frmSatelliteInfo1.Show()
                Me.Dispose()
                frm = Nothing
            End If
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim SelectRow As Short
        Dim numberCell As Object
        Dim nameCell As Object
        numberCell = Nothing
        nameCell = Nothing
        ' GetSatellites writes the number into column 1 and the name into column 2, so both values
        ' come from the row the user has active.
        SelectRow = gridSatellite.ActiveRow

        gridSatellite.GetText(1, SelectRow, numberCell)
        gridSatellite.GetText(2, SelectRow, nameCell)
        vSatelliteNumber = numberCell
        vSatelliteName = nameCell

        ' An empty number cell, such as a row below the loaded list, becomes 0 so that the check
        ' below shows the selection message.
        If TypeOf vSatelliteNumber Is String Then
            If vSatelliteNumber = "" Then vSatelliteNumber = 0
        End If

        ' The string is compared numerically. For example, a cell holding "12" gives 12 <> 0 and
        ' opens Edit.
        If vSatelliteNumber <> 0 Then
            CloseCon()
            Dim frm As frmSatelliteInfo1
            frm = frmSatelliteInfo1
            frm.SatelliteNumber = vSatelliteNumber
            frm.SatelliteName = vSatelliteName
            frm.FormMode = "Edit"
            frm.EmisNumber = gEmisnumber
            frm.Show()
            frm = Nothing
        Else
            UserMessage("Please select a Satellite to continue")
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Dim SelectRow As Short
            Dim numberCell As Object
            Dim nameCell As Object
            numberCell = Nothing
            nameCell = Nothing
            SelectRow = gridSatellite.ActiveRow
            gridSatellite.GetText(1, SelectRow, numberCell)
            gridSatellite.GetText(2, SelectRow, nameCell)

            vSatelliteNumber = numberCell
            vSatelliteName = nameCell

            Dim msg As String
            ' An empty number cell means the active row holds no satellite, so nothing is deleted.
            If vSatelliteNumber = "" Then
                msg = "Please select a Satellite to remove"
                UserMessage(msg)
                Exit Sub
            End If

            msg = "This action will remove " & vSatelliteName & " from this centre. Are you sure you want to continue?"

            ' Nothing is deleted unless the user confirms.
            If Not UserQuestion(msg) Then Exit Sub

            ' Val turns the cell text into a number for the statement. For example, "12" becomes
            ' 12.
            cn.Execute("delete from tbl_Satellite_information where SatelliteNumber = " & Val(vSatelliteNumber))
            ' GetSatellites reopens the connection and reloads the grid and count, so the removed
            ' satellite disappears from the list.
            CloseCon()
            GetSatellites()
        Catch ex As Exception
            ErrorMessage("frmSelectSatellite", Err.Description, "Load Satellites Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        frmSelectEducator.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim result As DialogResult
        Try

            ' The PrintDocument only feeds the printer dialog. The printing itself is done by the
            ' grid's PrintSheet.
            Dim pd As Drawing.Printing.PrintDocument = New Drawing.Printing.PrintDocument()
            Dim ddPrint As PrintDialog = New PrintDialog()
            ddPrint.Document = pd

            If ddPrint.ShowDialog() = DialogResult.OK Then
                gridSatellite.PrintSheet()
            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmSelectSatellite", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        frmSelectSchool.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Dim h As New frmHelp
        With h
            .FormSource = "SelectSatellite"
            .Show()
        End With
        h = Nothing
    End Sub

    Sub GetSatellites()
        Try
            OpenCon()

            'Clear Fields
            gridSatellite.ClearRange(1, 1, 3, 100, True)

            Dim row As Integer

            row = 1



            rs = New ADODB.Recordset
            ' A static cursor is needed because ADO reports a real RecordCount for it, while a
            ' forward-only cursor gives -1.
            rs.Open("Select SatelliteNumber, Satellite_Name  from tbl_Satellite_Information where MainCentreNumber = " _
            & CStr(gEmisnumber), cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

            ' Shows how many satellites this centre has.
            txtNumber.Text = rs.RecordCount.ToString

            Dim satelliteName As Object
            Dim satelliteNumber As Object

            While Not rs.EOF

                satelliteNumber = rs.Fields("SatelliteNumber").Value
                satelliteName = rs.Fields("Satellite_Name").Value

                ' Row starts at 1 and rises once per record, so the nth satellite lands in grid
                ' row n. For example, the third record fills row 3.
                gridSatellite.SetText(1, row, satelliteNumber)
                gridSatellite.SetText(2, row, satelliteName)

                ' Making the row current and then clearing RowHidden makes every filled row
                ' visible.
                gridSatellite.Row = row
                gridSatellite.RowHidden = False
                rs.MoveNext()
                row = row + 1
            End While
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmSelectSatellite", Err.Description, "Load Satellites Routine", Err.Number)
        End Try
    End Sub


    Private Sub gridSatellite_Click(ByVal Col As Long, ByVal Row As Long)
        ' Copies the clicked row's name and number into the form fields.
        gridSatellite.GetText(2, Row, vSatelliteName)
        gridSatellite.GetText(1, Row, vSatelliteNumber)
    End Sub

    ''' <summary>
    ''' Returns True when at least one row with exactly this name exists under the current main
    ''' centre.
    ''' </summary>
    Private Function testSatelliteName(ByVal satelliteName As String) As Boolean
        Dim exists As Boolean
        Dim strsql As String
        Dim cmd As ADODB.Command
        exists = False
        rs = New ADODB.Recordset
        OpenCon()
        ' The name is sent as a ? parameter, and the centre number is appended as text.
        strsql = "select Satellite_Name from tbl_Satellite_information where Satellite_Name = ? and MainCentreNumber = " & CStr(gEmisnumber)
        cmd = New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = strsql
        ' The parameter size is the name's length but never less than 1. For example, "North"
        ' gives 5 and an empty name gives 1.
        cmd.Parameters.Append(cmd.CreateParameter("Satellite_Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(satelliteName)), satelliteName))
        rs.Open(cmd)
        If Not rs.EOF Then
            exists = True
        End If
        rs.Close()
        Return exists
    End Function

    ''' <summary>
    ''' Returns the SatelliteNumber of the first row matching the name in this centre, or 0 if there
    ''' is none. It uses cn without calling OpenCon, so it relies on the connection already being
    ''' open; in cmdAddNew, testSatelliteName has opened it just before this call.
    ''' </summary>
    Private Function getSatelliteNumber(ByVal satelliteName As String) As Integer
        Dim satelliteNumber As Integer
        Dim strsql As String
        Dim cmd As ADODB.Command
        satelliteNumber = 0
        rs = New ADODB.Recordset
        strsql = "select SatelliteNumber from tbl_Satellite_information where Satellite_Name = ? and MainCentreNumber = " & CStr(gEmisnumber)
        cmd = New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = strsql
        cmd.Parameters.Append(cmd.CreateParameter("Satellite_Name", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(satelliteName)), satelliteName))
        rs.Open(cmd)
        If Not rs.EOF Then
            satelliteNumber = Convert.ToInt32(rs.Fields("SatelliteNumber").Value)
        End If
        rs.Close()
        Return satelliteNumber
    End Function

End Class
