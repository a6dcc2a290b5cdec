''' <summary>
''' Shows, for the selected province and year, how many learning centres have data captured, and
''' lets the user browse, export, print or delete them. Load fills the single grid three times in
''' turn, so only the last loader's list shows, then fills three count boxes. Every loader reuses
''' the shared rs field: each creates a new recordset, opens it with a static cursor and closes it
''' when done, so calls must not overlap. The reportString field set by the general, learner and
''' educator loaders becomes the sheet name when the grid is exported.
''' </summary>
Public Class frmDataCaptured
    Dim rs As ADODB.Recordset
    Dim reportString As String

    Private Sub frmDataCaptured_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on the primary screen's working area, leaving out the taskbar.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Text = "Statistics relating to LANMERO centre data already captured for " & gYear

        optGen.Select()

        ' The connection must be open before the loaders below run, because they all query through
        ' cn.
        OpenCon()

        ' Each grid loader clears and refills the whole grid, so Getgeneral, called last, decides
        ' what the user first sees. The three count routines after it only write to text boxes and
        ' do not touch the grid.
        getLearnerEnrolData()
        getEducatorData()
        Getgeneral()
        getTotalGeneral()
        getEducator()
        getLearnerEnrollment()
        Label4.Text = "Click on this icon" & Environment.NewLine & "for help in the" & Environment.NewLine & "programme"
    End Sub

    Private Sub cmdChangeEMIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeEMIS.Click
        Dim iRow As Short
        Dim msg As String
        Dim EMIS As Object

        EMIS = Nothing

        ' Column 1 of the active grid row holds the centre code in every view the loaders fill.
        iRow = gridschools.ActiveRow
        gridschools.GetText(1, iRow, EMIS)

        If Not IsNothing(EMIS) Then
            gEmisnumber = EMIS
            ' Rejects a blank cell as well as a missing one, so a row without a code cannot start
            ' the change.
            If gEmisnumber = Nothing Then
                msg = "Please select a centre to update the EMIS number"
                UserMessage(msg)
                Exit Sub
            End If

            With frmEmisNumber
                .txtoriginalEMIS.Text = gEmisnumber
                ' Show is not modal, so the code below runs right away while the change form is
                ' still open.
                .Show()
            End With

            ' Clears the shared selection so that later screens do not pick up this centre by
            ' mistake.
            gEmisnumber = Nothing
        Else
            msg = "Please select a centre to update the EMIS number"
            UserMessage(msg)
            Exit Sub
        End If
        Getgeneral()

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim iRow As Short = Nothing
            Dim msg As String
            Dim EMIS As Object = Nothing

            iRow = gridschools.ActiveRow
            gridschools.GetText(1, iRow, EMIS)
            gEmisnumber = EMIS

            ' With no code in the active row, the routine stops before either confirmation is
            ' shown and before anything is deleted.
            If gEmisnumber = Nothing Then
                msg = "Please select a centre to delete"
                UserMessage(msg)

                Exit Sub
            End If
            msg = "This action will delete all the data and CANNOT be reversed. Are you sure you want to continue?"
            ' Two confirmations in a row are needed, and answering No to either one stops the
            ' routine before any delete.
            If UserWarning(msg) = False Then Exit Sub

            msg = "Are you sure you want to delete?"

            If UserWarning(msg) = False Then Exit Sub

            ' These deletes run while gEmisnumber still holds the selected centre code, which is
            ' cleared only after all of them. The general information table is deleted with mode 1
            ' and every other table with mode 2.
            DeleteRec("tbl_General_Information", 1, "")
            DeleteRec("tbl_CentreManagement", 2, "")
            DeleteRec("tbl_StaffCount", 2, "")
            DeleteRec("tbl_Time_Operational", 2, "")
            DeleteRec("tbl_Levels_Offered", 2, "")
            DeleteRec("tbl_Duration_Operational", 2, "")
            DeleteRec("tbl_Annual_Fee", 2, "")
            DeleteRec("tbl_Learner_AgeEnrolment", 2, "")
            DeleteRec("tbl_Learner_AgePromotion", 2, "")
            DeleteRec("tbl_Learner_Disability", 2, "")
            DeleteRec("tbl_Learner_EmploymentStatus", 2, "")
            DeleteRec("tbl_Learner_FETProgrammes", 2, "")
            DeleteRec("tbl_Learner_Enrolled", 2, "")
            DeleteRec("tbl_Learner_FirstTime_Enrolment", 2, "")
            DeleteRec("tbl_Learner_Language", 2, "")
            DeleteRec("tbl_Learner_LearningLanguage", 2, "")
            DeleteRec("tbl_Learner_LearningProgramme", 2, "")
            DeleteRec("tbl_Learner_OrdinarySchools", 2, "")
            DeleteRec("tbl_Learner_Placement_Test", 2, "")
            DeleteRec("tbl_Learner_Race", 2, "")
            DeleteRec("tbl_Learner_Success", 2, "")
            DeleteRec("tbl_Levels_Offered", 2, "")
            DeleteRec("tbl_Time_Operational", 2, "")

            ' Reloads the general list so the deleted centre no longer shows in the grid.
            Getgeneral()

            gEmisnumber = Nothing
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "Delete centre routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim msg As String
        Dim dlgResult As DialogResult
        Dim saveFileDialog1 As New SaveFileDialog()
        Dim exported As Boolean

        Try
            saveFileDialog1.Filter = "Excel Files (*.xls)|"
            dlgResult = saveFileDialog1.ShowDialog()

            ' Cancel closes the dialog silently. An OK with an empty name is caught below and
            ' reported to the user.
            If dlgResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

            If saveFileDialog1.FileName = "" Then
                msg = "You must provide a path and name for your export file."
                UserMessage(msg)
                Exit Sub
            End If

            ' The sheet name in the workbook comes from reportString, which each loader of the
            ' general list and the learner and educator view options set.
            'file path location for txt log file for AxvaSpreadSheet, set to blank for no logging
            exported = gridschools.ExportToExcel(saveFileDialog1.FileName, reportString, "C:\LOGFILE.TXT")

            If exported Then
                msg = "Export complete."
            Else
                msg = "Export did not succeed."
            End If
            ' The result comes from ExportToExcel's Boolean return, so a failed write is reported
            ' without raising an exception.
            UserMessage(msg)

        Catch ex As Exception
            ErrorMessage("frmEducatorData", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Dim frm As New frmHelp

        With frm
            .FormSource = "DataCaptured"
            .Show()
        End With
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click

        Call OpenCon()
        ' Loads the province list into the school selection form before this form closes. The
        ' connection is opened first so that form can query.
        frmSelectSchool.GetSchools("optprov", 0)
        Me.Dispose()

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim prt As New Printing.PrintDocument
        Dim prtdlg1 As New PrintDialog
        Try
            prtdlg1.Document = prt
            ' The dialog's result only decides whether to print. The grid's own PrintSheet does
            ' the printing, and the PrintDocument is never printed.
            If prtdlg1.ShowDialog() = DialogResult.OK Then
                gridschools.PrintSheet()
                Exit Sub
            End If

        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSecurity.Click
        frmUsers.Show()

    End Sub

    Private Sub getTotalGeneral()
        Try
            rs = New ADODB.Recordset
            ' A static cursor is used so that RecordCount gives the true number of rows. For
            ' example, 12 distinct centre codes in the province show 12. If no rows come back, the
            ' box keeps whatever text it had before.
            rs.Open("SELECT Distinct NatEMIS from tbl_General_Information where  provincecd = " & gProvCD, cn, ADODB.CursorTypeEnum.adOpenStatic)
            If Not rs.EOF Then txtGeneral.Text = rs.RecordCount
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "getTotalGeneral routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub getLearnerEnrollment()
        Try
            rs = New ADODB.Recordset
            ' Counts distinct centres with enrolment rows for the current year, capture code and
            ' province. A centre with several enrolment rows counts once.
            rs.Open("SELECT Distinct NatEMIS from tbl_Learner_Enrolled where DataYear = " & gYear & " and CaptureCD = " & gcaptureCD & " and provincecd = " & gProvCD, cn, ADODB.CursorTypeEnum.adOpenStatic)
            If Not rs.EOF Then txtLearnerEnrol.Text = rs.RecordCount
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "getLearnerEnrollment routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    Private Sub getEducator()
        Try
            rs = New ADODB.Recordset
            ' Counts distinct ID numbers over the whole educator table. Unlike the other counts,
            ' no year or province filter is applied.
            rs.Open("SELECT Distinct IDNumber from tbl_Educator_information ", cn, ADODB.CursorTypeEnum.adOpenStatic)
            If Not rs.EOF Then txtEducator.Text = rs.RecordCount
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "getEducator routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Fills the grid with one row per distinct centre code and name in the province, and names the
    ''' export sheet "General Data". It has no Private modifier, so other code can call it to
    ''' refresh the list.
    ''' </summary>
    Sub Getgeneral()
        rs = New ADODB.Recordset
        Try
            Dim rowAdd As Short

            ' Setting MaxRows to Nothing makes it 0, which empties the grid before the new rows
            ' are added.
            gridschools.MaxRows = Nothing
            reportString = "General Data"

            rowAdd = 1
            ' Column 3 is not used in this view, so its header is blanked.
            gridschools.SetText(3, 0, " ")

            rs.Open("SELECT distinct tbl_General_Information.NatEMIS, tbl_General_Information.Centres_Name " & _
            " FROM tbl_General_Information" & _
            " where  provincecd = " & gProvCD, cn, ADODB.CursorTypeEnum.adOpenStatic)
            If Not rs.EOF Then
                ' The row count is set before any cells are written. For example, 3 records give
                ' MaxRows 3, and the loop fills rows 1 to 3, since row 0 is the header.
                gridschools.MaxRows = rs.RecordCount
                gridschools.Col = 1
                gridschools.TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignCenter
            End If

            Do Until rs.EOF
                gridschools.SetText(1, rowAdd, rs.Fields("natemis").Value)
                gridschools.SetText(2, rowAdd, rs.Fields("Centres_name").Value)
                rs.MoveNext()
                ' rowAdd is a Short, so it can count up to 32767 rows.
                rowAdd = rowAdd + 1
            Loop

            rs.Close()
            Exit Sub
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "Getgeneral routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub getLearnerEnrolData()
        Try
            rs = New ADODB.Recordset
            gridschools.MaxRows = Nothing

            Dim rowAdd As Short
            rowAdd = 1
            gridschools.SetText(3, 0, "Total Learners")

            ' Sums Quantity per centre for the year and province. The left join keeps enrolment
            ' rows whose centre has no general information record; their name comes back as Null.
            rs.Open("SELECT tbl_Learner_Enrolled.NatEmis, tbl_General_Information.Centres_Name, Sum(tbl_Learner_Enrolled.Quantity) AS Total" & _
                    " FROM tbl_Learner_Enrolled LEFT JOIN tbl_General_Information ON tbl_Learner_Enrolled.NatEmis = tbl_General_Information.NatEmis" & _
                    " Where tbl_Learner_Enrolled.datayear = " & gYear & " and tbl_Learner_Enrolled.provincecd = " & gProvCD & _
                    " GROUP BY tbl_Learner_Enrolled.NatEmis, tbl_General_Information.Centres_Name", cn, ADODB.CursorTypeEnum.adOpenStatic)

            If Not rs.EOF Then
                gridschools.MaxRows = rs.RecordCount
                gridschools.Col = 1
                gridschools.TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignCenter
            End If


            Do Until rs.EOF
                gridschools.SetText(1, rowAdd, rs.Fields("natemis").Value)
                gridschools.SetText(2, rowAdd, rs.Fields("Centres_Name").Value)
                gridschools.SetText(3, rowAdd, rs.Fields("Total").Value)
                rs.MoveNext()
                rowAdd = rowAdd + 1
            Loop
            rs.Close()
            Exit Sub
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "getLearnerEnrolData routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    Private Sub getEducatorData()
        Try
            rs = New ADODB.Recordset
            gridschools.MaxRows = Nothing

            Dim rowAdd As Short
            rowAdd = 1
            ' All three calls write the header of column 3, so only the last text stays.
            gridschools.SetText(3, 0, "Emisnumber")
            gridschools.SetText(3, 0, "ECD Centre Name")
            gridschools.SetText(3, 0, "Total educators")

            ' The inner join leaves out educators whose centre code has no general information
            ' record. Because CaptureCD is grouped on too, a centre captured under two capture
            ' codes gets two rows, each with its own count.
            rs.Open(" SELECT distinct  tbl_General_Information.Centres_Name, tbl_Educator_information.NatEmis, " & _
                    "tbl_Educator_information.CaptureCD, Count(tbl_Educator_information.IDNumber) AS CountOfIDNumber " & _
                    " FROM tbl_Educator_information " & _
                    "INNER JOIN tbl_General_Information ON tbl_Educator_information.NatEmis = tbl_General_Information.NatEmis " & _
                    "GROUP BY tbl_General_Information.Centres_Name, tbl_Educator_information.NatEmis, tbl_Educator_information.CaptureCD;", cn, ADODB.CursorTypeEnum.adOpenStatic)

            If Not rs.EOF Then
                gridschools.MaxRows = rs.RecordCount
                gridschools.Col = 1
                gridschools.TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignCenter
            End If


            Do Until rs.EOF
                gridschools.SetText(1, rowAdd, rs.Fields("Natemis").Value)
                gridschools.SetText(2, rowAdd, rs.Fields("Centres_Name").Value)
                gridschools.SetText(3, rowAdd, rs.Fields("CountOfIDNumber").Value)
                rs.MoveNext()
                rowAdd = rowAdd + 1
            Loop
            rs.Close()
            Exit Sub
        Catch ex As Exception
            ErrorMessage("frmDataCaptured", Err.Description, "getEducatorData routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    Private Sub optLearnerEnrollment_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLearnerEnrollment.CheckedChanged
        ' CheckedChanged fires both when a button is checked and when it is unchecked. This test
        ' makes only the newly checked option reload the grid.
        If eventSender.Checked Then

            reportString = "Learner Enrollment Data"
            getLearnerEnrolData()

        End If
    End Sub
    Private Sub optEducator_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optEducator.CheckedChanged
        If eventSender.Checked Then

            reportString = "Educator Data"
            getEducatorData()

        End If
    End Sub

    ''' <summary>
    ''' Repeats Getgeneral, but reopens the connection first and uses On Error instead of Try. It
    ''' does not test Checked, so the general list reloads whenever this option is checked or
    ''' unchecked.
    ''' </summary>
    Private Sub optGen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGen.CheckedChanged
        rs = New ADODB.Recordset
        On Error GoTo Err_Init

        gridschools.MaxRows = Nothing
        reportString = "General Data"
        Dim rowAdd = 1
        gridschools.SetText(3, 0, " ")
        Call OpenCon()

        rs.Open("SELECT distinct tbl_General_Information.NatEMIS, tbl_General_Information.Centres_Name " & _
        " FROM tbl_General_Information" & _
        " where  provincecd = " & gProvCD, cn, ADODB.CursorTypeEnum.adOpenStatic)
        If Not rs.EOF Then
            gridschools.MaxRows = rs.RecordCount
            gridschools.Col = 1
            gridschools.TypeHAlign = FPSpread.TypeHAlignConstants.TypeHAlignCenter
        End If


        Do Until rs.EOF
            gridschools.SetText(1, rowAdd, rs.Fields("natemis").Value)
            gridschools.SetText(2, rowAdd, rs.Fields("Centres_name").Value)

            rs.MoveNext()
            rowAdd = rowAdd + 1
        Loop

        rs.Close()
        Exit Sub
Err_Init:
        ' Any error in the query or the grid fill jumps here and is reported under the Getgeneral
        ' routine name, and the grid is left as far as it was filled.
        ErrorMessage("frmDataCaptured", Err.Description, "Getgeneral routine", Err.Number)
        Exit Sub

    End Sub


End Class
