''' <summary>
''' Captures learner counts by race, gender and level in a spreadsheet grid for the current school,
''' capture and year. On open it loads any counts already saved in tbl_Learner_Race, and on save it
''' writes the grid back to that table. Rows 6 to 15 hold five race codes, each split into a male
''' row followed by a female row. Columns 3 to 10 hold level codes 1 to 8, and row 16 holds the
''' column totals, which Save checks against the matching vtotal entries. Save, Next and Previous
''' stop unless both gender comparisons pass. The shared connection is opened on load and closed,
''' with vtotal zeroed, when the form closes.
''' </summary>
Public Class frmLearnerInfo2_1
    ''' <summary>
    ''' Check and GetRace both open a fresh recordset into this field.
    ''' </summary>
    Dim rs As ADODB.Recordset

    Private Sub frmLearnerInfo2_1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Centres the form in the working area; for example, a width of 1024 and a form width of
        ' 800 give Left = 112.
        Me.Left = CInt((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2)
        Me.Top = CInt((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)

        Me.Text = modCentralRoutines.gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        ' Rows 1 and 2 carry print headings; they are filled here but kept hidden except while
        ' printing.
        Me.gridRace.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        Me.gridRace.SetText(1, 2, "Learner Information")

        ' The connection must be open before the level totals and the saved counts are read.
        OpenCon()

        GetLevelTotals(Me)
        GetRace()

        Me.gridRace.SetActiveCell(3, 6)

        Dim l_level As Int16

        ' Level n sits in column n + 2, so a zero vtotal entry for level 5 locks and greys column
        ' 7 (FET Grade 10) against typing.
        For l_level = 1 To 8
            If vtotal(l_level) = 0 Then
                gridRace.Col = l_level + 2
                gridRace.Lock = True
                gridRace.BackColor = System.Drawing.SystemColors.Control
            End If
        Next

        ' hide the first TWO ROWS; they are shown only when the USER GOES TO PRINT 
        Me.gridRace.Row = 1
        Me.gridRace.RowHidden = True
        Me.gridRace.Row = 2
        Me.gridRace.RowHidden = True
        gridRace.Height = 272

        ' Check reads the grid and the shared connection, so it runs on this (the UI) thread.
        Check()
    End Sub

    Private Sub Check()

        rs = New ADODB.Recordset
        ' The query only detects whether counts were already saved for this school, capture and
        ' year; Exit Do makes the body run at most once, so when no rows exist no comparison or
        ' message happens.
        rs.Open("SELECT * FROM tbl_Learner_Race Where LSEN_YN = No and  NatEMIS =" & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn, ADODB.CursorTypeEnum.adOpenUnspecified)

        Do While rs.EOF = False
            ' These numbers are the same as the male rows (6, 8, 10, 12, 14) and female rows (7 to
            ' 15) that SaveRace and GetRace use.
            Dim l_MaleColumns As New List(Of Integer)(New Integer() {6, 8, 10, 12, 14})
            Dim l_FemaleColumns As New List(Of Integer)(New Integer() {7, 9, 11, 13, 15})
            If CompareGenderTotals(gridRace, l_MaleColumns, 3, 1) = False Then
                UserMessage("THE TOTALS FOR TABLE 3.1 DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3")
                rs.Close()
                Exit Sub
            End If
            If CompareGenderTotals(gridRace, l_FemaleColumns, 3, 2) = False Then
                UserMessage("THE TOTALS FOR TABLE 3.1 DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3")
                rs.Close()
                Exit Sub
            End If
            Exit Do
        Loop
        rs.Close()

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim lint_column As Int16

        ' Also verify that the totals balance with the headcount in question 2.3 for the particular table (see row 5 of schools table 2.3.
        Dim l_MaleColumns As New List(Of Integer)(New Integer() {6, 8, 10, 12, 14})
        Dim l_FemaleColumns As New List(Of Integer)(New Integer() {7, 9, 11, 13, 15})
        If CompareGenderTotals(gridRace, l_MaleColumns, 3, 1) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If

        If CompareGenderTotals(gridRace, l_FemaleColumns, 3, 2) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If
        Dim l_which_total As Object = Nothing
        Dim l_which_class As Object = Nothing


        ' Row 16 holds each column's total, which must equal vtotal for that column's level, so a
        ' column locked because its vtotal is zero must total zero.
        For lint_column = 3 To 10
            l_which_total = Nothing
            l_which_class = Nothing
            'check to ensure that quantity does not exceed total
            Select Case lint_column
                Case 3, 4, 5, 6
                    ' Column 3 gives "LANMERO Level 1", column 7 gives "FET Grade 10", and column 10
                    ' gives "Skills Development".
                    l_which_class = "LANMERO Level " & lint_column - 2
                Case 7, 8, 9
                    ' For example, column 9 gives "FET Grade 12".
                    l_which_class = "FET Grade " & lint_column + 3
                Case 10
                    l_which_class = "Skills Development"

            End Select
            Me.gridRace.GetText(lint_column, 16, l_which_total)
            ' If there is no value then set the answer to zero.
            If l_which_total Is Nothing Then l_which_total = 0

            If l_which_total <> vtotal(lint_column - 2) Then
                UserMessage("Your total in Column " & l_which_class & " does not balance with the headcount total for this level entered in Question 2.3" & vbNewLine & "You cannot save your data unless your totals balance")
                Exit Sub
            End If
        Next

        ' Reached only when all eight columns balance.
        Call SaveRace()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        ' do not allow a user to go to the next screen if table 3.1 does not balance with table 2.3
        Dim l_MaleColumns As New List(Of Integer)(New Integer() {6, 8, 10, 12, 14})
        Dim l_FemaleColumns As New List(Of Integer)(New Integer() {7, 9, 11, 13, 15})
        If CompareGenderTotals(gridRace, l_MaleColumns, 3, 1) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If
        If CompareGenderTotals(gridRace, l_FemaleColumns, 3, 2) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If

        ' CheckSaveButton is given the save button, which the grid's key-press handler turns
        ' yellow for unsaved edits; the form moves on only when it returns True.
        If CheckSaveButton(Me.cmdSave, Me) Then
            ' Close raises FormClosed, which closes the connection before the next form opens one.
            Me.Close()
            frmLearnerInfo3.Show()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' do not allow a user to go to the previous screen if table 3.1 does not balance with table 2.3
        Dim l_MaleColumns As New List(Of Integer)(New Integer() {6, 8, 10, 12, 14})
        Dim l_FemaleColumns As New List(Of Integer)(New Integer() {7, 9, 11, 13, 15})
        If CompareGenderTotals(gridRace, l_MaleColumns, 3, 1) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If
        If CompareGenderTotals(gridRace, l_FemaleColumns, 3, 2) = False Then
            UserMessage("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
            Exit Sub
        End If

        If CheckSaveButton(Me.cmdSave, Me) Then
            Me.Close()
            frmLearnerInfo2.Show()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(Me.cmdSave, Me) Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Try
            Dim m_PrintDocument As New Printing.PrintDocument
            Dim m_PrintDialog As New Windows.Forms.PrintDialog()
            ' The dialog's document is never printed itself; on OK the grid prints its own sheet.
            m_PrintDialog.Document = m_PrintDocument

            Dim result As DialogResult
            If m_PrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The heading rows are shown only for the duration of the PrintSheet call.
                Me.gridRace.Row = 1
                Me.gridRace.RowHidden = False
                Me.gridRace.Row = 2
                Me.gridRace.RowHidden = False
                Me.gridRace.PrintSheet()
                ' hide the first TWO ROWS again after printing
                Me.gridRace.Row = 1
                Me.gridRace.RowHidden = True
                Me.gridRace.Row = 2
                Me.gridRace.RowHidden = True

            ElseIf result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo2_1", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub SaveRace()
        Try

            'remove all the records with the current data and then add back the data.  This is an easy way to do the update.
            cn.BeginTrans()
            ' The delete and every insert share one transaction, so if any step fails the rollback
            ' leaves the counts as they were before the save.
            cn.Execute("Delete from tbl_Learner_Race Where LSEN_YN = No and  NatEMIS =" & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)

            'now add the records to the database
            Dim lint_row As Int16
            Dim lint_column As Int16
            Dim lintGender As Int16
            Dim lintRace As Int16
            Dim lintLevel As Int16

            ' Rows pair up by race, from rows 6 and 7 for race 1 up to rows 14 and 15 for race 5,
            ' with the even row of each pair being male; for example, row 11 gives race 3, female.
            For lint_row = 6 To 15
                Select Case lint_row
                    Case 6, 7
                        lintRace = 1
                    Case 8, 9
                        lintRace = 2
                    Case 10, 11
                        lintRace = 3
                    Case 12, 13
                        lintRace = 4
                    Case 14, 15
                        lintRace = 5
                End Select
                Select Case lint_row
                    'males
                    Case 6, 8, 10, 12, 14
                        lintGender = 1
                        'females
                    Case Else ' 7, 9, 11, 13, 15
                        lintGender = 2
                End Select
                For lint_column = 3 To 10 Step 1
                    Dim l_quantity As Object = Nothing
                    ' Level is column minus two, so column 5 stores level 3.
                    lintLevel = lint_column - 2
                    gridRace.GetText(lint_column, lint_row, l_quantity)
                    ' An empty cell produces no record. LSEN_YN is written as 0, matching the No
                    ' filter used by the delete and by the reads.
                    If l_quantity Is Nothing = False Then
                        cn.Execute("INSERT INTO tbl_Learner_Race(NatEMIS,CaptureCD,ProvinceCD,RaceCD,GenderCD,LevelCD,LSEN_YN,Quantity,DataYear)" & "VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & lintRace & "," & lintGender & "," & lintLevel & " ,0," & CDbl(l_quantity) & "," & gYear & ")")
                    End If


                Next
            Next
            cn.CommitTrans()

            ' Undoes the yellow set on key press, showing that the grid now matches the table.
            cmdSave.BackColor = System.Drawing.SystemColors.Control

            ' Logging runs only after a successful commit.
            SaveLogData(g_user, g_usercode, "tbl_Learner_Race", gEmisnumber, Now)
        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo2", Err.Description, "SaveRaceNotSNE Routine", Err.Number)
        End Try

    End Sub

    Private Sub GetRace()

        Dim lintRow As Int16
        Dim lintColumn As Int16

        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM tbl_Learner_Race Where LSEN_YN = No and  NatEMIS =" & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn, ADODB.CursorTypeEnum.adOpenUnspecified)

            Do While rs.EOF = False 'Step through the recordset
                ' set the level column on the spread
                lintColumn = Val(rs.Fields("LevelCD").Value) + 2

                'convert race,gender combination to a row selector
                lintRow = (2 * Val(rs.Fields("RaceCD").Value)) + Val(rs.Fields("Gendercd").Value) + 3
                'populate the cell
                Me.gridRace.SetText(lintColumn, lintRow, rs.Fields("Quantity").Value)
                rs.MoveNext()
            Loop
            rs.Close()

        Catch ex As Exception
            ErrorMessage("frmLearnerInfo2", Err.Description, "GetRaceNotSNE Routine", Err.Number)

        End Try

    End Sub

    Private Sub frmLearnerInfo2_1_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim l_level As Int16
        ' Clears the shared level totals so that they do not keep this school's values after the
        ' form closes.
        For l_level = 1 To 8
            vtotal(l_level) = 0
        Next


        CloseCon()
    End Sub

    Private Sub gridRace_KeyPressEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridRace.KeyPressEvent
        ' Any key typed in the grid marks the data as unsaved; SaveRace restores the normal colour
        ' after a successful commit.
        cmdSave.BackColor = System.Drawing.Color.Yellow

    End Sub

End Class
