''' <summary>
''' Lets the user pick a centre from a spreadsheet grid filled from tbl_General_Information, then
''' opens a capture form for it. GetSchools loads the grid with ProvinceCD in column 1, NatEMIS in
''' column 2 and Centres_name in column 3. It runs on load and when optAll is checked, listing
''' gProvCD's centres, and on cmdSearch for an EMIS or name prefix. The chosen row reaches other
''' forms through globals: the grid click sets g_CentreName and gNumber, and MoveToForm sets
''' gEmisnumber before showing the target form. Closing the form or pressing cmdDone closes the
''' shared connection and ends the application.
''' </summary>
Public Class frmSelectSchool

    ''' <summary>
    ''' Replaced by a new recordset on each GetSchools call and closed once the grid is filled.
    ''' </summary>
    Private rs As ADODB.Recordset
    Private vcol As Short
    Private vSchoolCode As Double
    Private vSite_Name As String
    Private vProv As Short
    Private vSite_Centre As String

    Private Sub frmSelectSchool_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [MAIN MENU] - " & "(CaptureID = " & gcaptureCD & ")"
        OpenCon()
        optEMIS.Select()

        ' Row 1 gets the current EMIS number and a label before the grid is loaded with the user's
        ' province list.
        gridSchools.SetText(1, 1, " EMIS NUMBER: " & gEmisnumber) 'SITE EMIS NUMBER
        gridSchools.SetText(1, 2, " Learner Information")
        Call GetSchools("optprov", gProvCD)
        optEMIS.Focus()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim OptSearch As String

        If txtSearch.Text = "" Then
            UserMessage("Please enter the search text")
            Exit Sub
        End If

        ' An EMIS search needs numeric text, while a name search refuses wholly numeric text, so
        ' "123" is rejected under optName but "St 1" is accepted.
        If optEMIS.Checked Then
            txtSchoolName.Text = ""
            If Not IsNumeric(txtSearch.Text) Then
                UserMessage("Please enter a valid EMIS number")
                txtSearch.Text = ""
                txtSchoolName.Text = ""
                Exit Sub
            Else
                OptSearch = "optEMIS"
            End If
        ElseIf optName.Checked Then         'SEARCH FOR CENTRE NAMES
            OptSearch = "optName"
            txtSchoolName.Text = ""

            If IsNumeric(txtSearch.Text) Then
                UserMessage("Please enter a centre name")
                txtSearch.Text = ""
                Exit Sub
            End If
        Else
            ' With neither search option checked nothing is queried; optAll already loads the
            ' province list when it is checked.
            Exit Sub
        End If
        ' The 0 is not used, because GetSchools reads the search text and gProvCD directly.
        GetSchools(OptSearch, 0)

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        gEmisnumber = 0
        ' Val gives 0 for empty, cancelled or non-numeric input. The digit count of the number is
        ' then checked: 123456789 passes, while "012345678" becomes 12345678 with 8 digits and is
        ' refused.
        gEmisnumber = Val(InputBox("Please enter the EMIS number of a centre"))

        If (Len(CStr(gEmisnumber)) <> 9) Or gEmisnumber = 0 Then
            UserMessage("The EMIS number that you you entered is incorrect." & vbCrLf & "You are required to enter a valid National EMIS number of 9 digits that starts with the provincial code.")
            gEmisnumber = 0
            Exit Sub
        End If

        ' The new number travels to frmGeneralInfo1 in gEmisnumber.
        frmGeneralInfo1.Show()
    End Sub
    'General information
    Private Sub cmdMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu1.Click
        Dim row As Integer = 0
        Dim emis As Object
        ' The EMIS number is read from column 2 of the active row.
        row = gridSchools.ActiveRow
        gridSchools.GetText(2, row, emis)
        gEmisnumber = CDbl(emis)
        If emis <> "" Then
            If gEmisnumber = 0 Then
                gEmisnumber = Val(InputBox("Please enter the EMIS number of a centre"))
                If Len(CStr(gEmisnumber)) <> 9 And gEmisnumber <> 0 Then
                    UserMessage("The EMIS number that you you entered is incorrect." & vbCrLf & "You are required to enter a valid National EMIS number of 9 digits that starts with the provincial code.")
                    gEmisnumber = 0
                    Exit Sub
                End If
            End If
            ' MoveToForm reads the grid cell again and overwrites gEmisnumber from it, so the form
            ' opens only when that cell holds a non-zero number.
            MoveToForm(frmGeneralInfo1)
        Else
            ' This branch only prompts for a number and opens no form.
            If gEmisnumber = 0 Then
                gEmisnumber = Val(InputBox("Please enter the EMIS number of a centre"))
                If Len(CStr(gEmisnumber)) <> 9 And gEmisnumber <> 0 Then
                    UserMessage("The EMIS number that you you entered is incorrect." & vbCrLf & "You are required to enter a valid National EMIS number of 9 digits that starts with the provincial code.")
                    gEmisnumber = 0
                    Exit Sub
                End If
            End If
        End If
    End Sub
    'Staff
    Private Sub cmdMenu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu2.Click
        MoveToForm(frmStaff)
    End Sub
    'Learners.....
    Private Sub cmdMenu3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu3.Click
        MoveToForm(frmLearnerMenu)
    End Sub
    'Educator.....
    Private Sub cmdMenu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu4.Click
        MoveToForm(frmSelectEducator)
    End Sub
    'Satellite information
    Private Sub cmdMenu5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu5.Click
        Dim row As Short
        row = gridSchools.ActiveRow
        Dim centreName As Object
        ' The centre name in column 3 is kept in g_CentreName for the satellite form before
        ' MoveToForm checks the EMIS cell.
        gridSchools.GetText(3, row, centreName)
        If Not (centreName Is Nothing) Then g_CentreName = centreName
        MoveToForm(frmSelectSatellite)
    End Sub
    Private Sub cmdAdministration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdministration.Click
        ' The administrative screen opens only when MaintainSecurity returns True.
        If Not MaintainSecurity() Then
            UserMessage("Only a user with System Administration rights can open the administrative functions.")
            Exit Sub
        End If
        frmDataCaptured.Show()
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim DialogResult As DialogResult
        Try
            Dim pD As New System.Drawing.Printing.PrintDocument
            Dim PDiag As New PrintDialog
            PDiag.Document = pD
            ' The PrintDocument serves only to show the dialog; on OK the grid prints its own
            ' sheet.
            If PDiag.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                gridSchools.PrintSheet()
                Exit Sub
            ElseIf DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmSelectSchool", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    Private Sub cmdprevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdprevious.Click
        ' Returns to frmPasswordExisting and disposes this form rather than hiding it.
        frmPasswordExisting.Show()
        Me.Dispose()
    End Sub
    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        CloseCon()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' OptSearch selects the query. "optEMIS" and "optName" match NatEMIS or Centres_name starting
    ''' with the search text, through LIKE 'text%'. "optprov" lists every centre whose provincecd
    ''' equals gProvCD.
    ''' </summary>
    Sub GetSchools(ByRef OptSearch As String, Optional ByRef ProvinceCode As Short = 0)
        Try
            Dim cnt As Short

            cnt = 0

            OpenCon()
            ' Clearing first stops rows from an earlier, longer result from staying below the new
            ' ones.
            gridSchools.ClearRange(1, 1, 3, gridSchools.MaxRows, True)
            ' Grid rows are 1-based, so the third record lands in row 3.
            cnt = 1
            rs = New ADODB.Recordset
            Select Case OptSearch
            Case "optEMIS"
                rs.Open("Select  distinct ProvinceCD,NatEMIS,Centres_name from tbl_General_Information where NatEMIS like  '" & safesql(txtSearch.Text) & "%'", cn, ADODB.CursorTypeEnum.adOpenStatic)
            Case "optName"
                rs.Open("Select distinct ProvinceCD,NatEMIS,Centres_name from tbl_General_Information where Centres_Name like  '" & safesql(txtSearch.Text) & "%'", cn, ADODB.CursorTypeEnum.adOpenStatic)
            Case "optprov"

                rs.Open("SELECT distinct NatEMIS,Centres_name,ProvinceCD FROM tbl_General_Information where provincecd = " & gProvCD, cn, ADODB.CursorTypeEnum.adOpenStatic)
            End Select
            If Not rs.EOF Then
                With gridSchools
                    ' A static cursor is used so that RecordCount returns the real total and can
                    ' size the grid. With no records, MaxRows keeps its earlier value.
                    .MaxRows = rs.RecordCount
                    .Col = 1
                    .TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignCenter


                    .Col = 3
                    .TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignLeft
                End With
            End If

            While Not rs.EOF
                ' A NatEMIS of 0 leaves column 2 blank, which MoveToForm then treats as no centre
                ' chosen.
                If rs.Fields("NatEMIS").Value <> 0 Then
                    gridSchools.SetText(2, cnt, rs.Fields("NatEMIS").Value) 'EMIS NUMBER
                End If
                gridSchools.SetText(3, cnt, rs.Fields("Centres_name").Value) 'NAME
                gridSchools.SetText(1, cnt, rs.Fields("ProvinceCD").Value)
                rs.MoveNext()
                cnt += 1
            End While
            rs.Close()
            CloseCon()
            Exit Sub
        Catch ex As Exception
            ' The connection is closed on failure too, so the next OpenCon starts fresh.
            CloseCon()
            ErrorMessage("frmSelectSchool", Err.Description, "Getschools Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Used by the menu buttons to open a form for the active row. An empty or zero EMIS cell shows
    ''' a message instead, and an active row of 0 does nothing.
    ''' </summary>
    Private Sub MoveToForm(ByRef formName As Form)
        Dim row As Integer = 0
        Dim emis As Object
        row = gridSchools.ActiveRow
        Try
            ' Any non-zero row number counts as True here.
            If row Then
                gridSchools.GetText(2, row, emis)
                If emis = "" Then
                    gEmisnumber = 0
                Else
                    gEmisnumber = CDbl(emis)
                End If

                If gEmisnumber = 0 Then
                    UserMessage("Please select or add a new LANMERO centre to continue.")
                    Exit Sub
                End If

                formName.Show()

            End If
        Catch ex As Exception
            ErrorMessage("frmSelectSchool", Err.Description, "MoveToForm Routine", Err.Number)
        End Try
    End Sub
    Private Sub frmSelectSchool_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing this menu ends the whole application, not just this form.
        CloseCon()
        Application.Exit()
    End Sub


    Private Sub gridSchools_ClickEvent(sender As System.Object, e As AxFPSpread._DSpreadEvents_ClickEvent) Handles gridSchools.ClickEvent
        Dim row As Short
        Dim centreName As Object
        Dim emis As Object

        row = gridSchools.ActiveRow
        ' Only when the row has a name are txtSchoolName, g_CentreName and gNumber updated. Val
        ' turns an empty EMIS cell into 0.
        gridSchools.GetText(3, row, centreName)
        If Not (centreName Is Nothing) Then
            txtSchoolName.Text = centreName.ToString()
            g_CentreName = centreName

            gridSchools.GetText(2, row, emis)
            gNumber = Val(emis)
        End If

    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Any keystroke clears the shown name so it never matches a previous selection while a new
        ' search is typed.
        txtSchoolName.Text = ""
    End Sub

    Private Sub optAll_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optAll.CheckedChanged
        If eventSender.Checked Then

            ' Reloads the full province list and lifts the length limit set by the EMIS option.
            Call GetSchools("optprov", gProvCD)
            txtSearch.Text = ""
            txtSearch.MaxLength = 32767
        End If
    End Sub

    Private Sub optEMIS_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optEMIS.CheckedChanged
        If eventSender.Checked Then
            txtSearch.Text = ""
            ' Nine characters matches the nine-digit EMIS number that cmdNew requires.
            txtSearch.MaxLength = 9
        End If
    End Sub

    Private Sub optName_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optName.CheckedChanged
        If eventSender.Checked Then
            txtSearch.Text = ""
            txtSearch.MaxLength = 32767
        End If
    End Sub

    Private Sub DeleteRecord(ByRef vtable As String, ByRef vemis As Double)
        ' Removes every row in the named table whose NatEmis equals the given number. The table
        ' name is placed straight into the SQL text.
        cn.Execute("Delete from " & vtable & " Where NatEmis = " & vemis)
    End Sub

    Private Sub btnAnnexure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnexure.Click
        frmAnnexure.Show()
    End Sub

End Class
