' Shows, edits and saves one school's counts of learners by age and level for the rows with
' GenderCD 1 and LSEN_YN 0, using an ADODB connection opened on load and closed on close. On load,
' GetAge fills the grid from tbl_Learner_AgeEnrolment, GetColumns locks the level columns that
' have no enrolment in tbl_Learner_Enrolled, and Check compares totals. Save, Next and Previous
' all run the same CompareGenderTotals test first. SaveAge replaces the stored rows inside one
' transaction. Typing in the grid turns the save button yellow until a save succeeds.
Imports ADODB

Public Class frmLearnerInfo3
    ''' <summary>
    ''' Shared by Check and GetAge; each opens a new recordset on it and closes it before returning.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Flags indexed by LevelCD; only 1 to 8 are read, and 1 means the level has enrolment totals.
    ''' </summary>
    Dim vtotal(9) As Short

    Private Sub frmLearnerInfo3_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width)/2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height)/2
        Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] " & "- (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        gridAge.SetText(1,1,"EMIS NUMBER: " & gEmisnumber)
        gridAge.SetText(1,2,"Learner Information")
        NumberYear(gridAge)
        ' The connection must be open before GetAge, GetColumns and Check, which all query through
        ' cn.
        OpenCon()
        GetAge()
        GetColumns()
        ' Header rows 1 and 2 stay hidden on screen and are shown only while the sheet prints.
        gridAge.Row = 1
        gridAge.RowHidden = True
        gridAge.Row = 2
        gridAge.RowHidden = True
        gridAge.Height = 512
        ' Check reads the grid and the shared connection, so it runs on this (the UI) thread.
        Check()
    End Sub

    ''' <summary>
    ''' Warns when the grid totals disagree with the control totals, but only if rows are already
    ''' saved for this school, capture and year.
    ''' </summary>
    Private Sub Check()
        rs = New ADODB.Recordset
        rs.Open("SELECT * from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 1 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
        ' The loop body runs at most once because both paths leave with Exit Do, so it acts as an
        ' "if any record" test.
        Do While rs.EOF = False
            Dim ColsToCompare As List(Of Integer) = New List(Of Integer)
            ' Same range, 7 to 48, as the grid rows SaveAge stores as ages.
            For i As Integer = 7 To 48
                ColsToCompare.Add(i)
            Next
            If (CompareGenderTotals(gridAge, ColsToCompare, 2, 1, False) = False) Then
                Dim msg As String = "THE TOTALS FOR TABLE 3.2.1 DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3"
                UserMessage(msg)
                Exit Do
            End If
            Exit Do
        Loop
        rs.Close()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ColsToCompare As List(Of Integer) = New List(Of Integer)
        For i As Integer = 7 To 48
            ColsToCompare.Add(i)
        Next
        ' A failed comparison blocks the save entirely, so nothing is deleted.
        If (CompareGenderTotals(gridAge, ColsToCompare, 2, 1, False) = False) Then
            Dim msg As String = "THE TOTALS FOR TABLE 3.2.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"
            UserMessage(msg)
        Else
            SaveAge()
        End If
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim ColsToCompare As List(Of Integer) = New List(Of Integer)
        For i As Integer = 7 To 48
            ColsToCompare.Add(i)
        Next
        If (CompareGenderTotals(gridAge, ColsToCompare, 2, 1, False) = False) Then
            Dim msg As String = "THE TOTALS FOR TABLE 3.2.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"
            UserMessage(msg)
        Else
            ' Leaves the form only when CheckSaveButton returns True for this save button; the
            ' form is disposed before the next one is shown.
            If CheckSaveButton(Me.cmdSave, Me) = True Then
                Me.Dispose()
                frmLearnerInfo4.Show()
            End If
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim ColsToCompare As List(Of Integer) = New List(Of Integer)
        For i As Integer = 7 To 48
            ColsToCompare.Add(i)
        Next
        If (CompareGenderTotals(gridAge, ColsToCompare, 2, 1, False) = False) Then
            Dim msg As String = "THE TOTALS FOR TABLE 3.2.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"
            UserMessage(msg)
        Else
            If CheckSaveButton(Me.cmdSave, Me) = True Then
                Me.Dispose()
                frmLearnerInfo2_1.Show()
            End If
        End If
    End Sub
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' Unlike Next and Previous, going back to the menu skips the totals test.
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            Me.Dispose()
        End If
    End Sub
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim r As DialogResult
        Try

            Dim docToPrint As New System.Drawing.Printing.PrintDocument
            Dim pdia As New PrintDialog
            pdia.Document = docToPrint
            ' The dialog only gates printing; gridAge.PrintSheet does the actual output.
            If pdia.ShowDialog = Windows.Forms.DialogResult.OK Then
                gridAge.Row = 1
                gridAge.RowHidden = False
                gridAge.Row = 2
                gridAge.RowHidden = False
                gridAge.PrintSheet()
                ' Hides the header rows again so the on-screen grid looks as it did before
                ' printing.
                gridAge.Row = 1
                gridAge.RowHidden = True
                gridAge.Row = 2
                gridAge.RowHidden = True
            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo3", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every non-empty grid cell in rows 7 to 48 and columns 2 to 9 as one row of
    ''' tbl_Learner_AgeEnrolment.
    ''' </summary>
    Private Sub SaveAge()
        Try
            Dim InsertCmd As ADODB.Command
            Dim InsertSQL As String
            Dim storedAge As Object
            Dim Age As Object
            'Delete all data, in one transaction with the inserts so that a failed save keeps it
            cn.BeginTrans()
            ' Deletes with the same filter GetAge reads with, so only this school, capture, year,
            ' GenderCD 1 and LSEN_YN 0 rows are replaced.
            cn.Execute("Delete from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 1 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
            For k As Int16 = 7 To 48
                ' Row k holds age k + 8, so row 7 is age 15 and row 48 is age 56; GetAge reverses
                ' this with Age - 8.
                storedAge = (k + 8)
                For levelCol As Short = 2 To 9
                    Dim Qty = Nothing
                    Select Case levelCol - 2
                        Case 0, 1, 2, 3, 4, 5, 6, 7
                            Age = 1
                    End Select
                    Dim Level As Object
                    ' Grid column levelCol is stored as levelCD levelCol - 1, so columns 2 to 9 hold
                    ' levels 1 to 8, matching the column locks in GetColumns.
                    Level = levelCol - 1
                    gridAge.GetText(levelCol, k, Qty)
                    ' Cells whose value comes back as Nothing are skipped, so they end with no
                    ' stored row instead of a zero.
                    If Qty IsNot Nothing Then
                        InsertSQL = "INSERT INTO tbl_Learner_AgeEnrolment(NatEMIS,CaptureCD,ProvinceCD,Age,levelCD,GenderCD,LSEN_YN,Quantity,DataYear)VALUES (?,?,?,?,?,1,0,?,?)"
                        InsertCmd = New ADODB.Command
                        InsertCmd.ActiveConnection = cn
                        InsertCmd.CommandText = InsertSQL
                        ' The seven values match the seven placeholders in order; GenderCD and
                        ' LSEN_YN are fixed in the SQL text. For example, row 10, column 4 stores
                        ' age 18, level 3.
                        InsertCmd.Execute(, New Object() {modCentralRoutines.gEmisnumber, modCentralRoutines.gcaptureCD, gProvCD, storedAge, Level, Qty, modCentralRoutines.gYear})
                    End If
                Next
            Next
            cn.CommitTrans()
            ' Resetting the colour marks the grid as saved; the KeyPress handler sets it back to
            ' yellow.
            Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveLogData(g_user, g_usercode, "tbl_Learner_AgeEnrolment", gEmisnumber, Now)
        Catch ex As Exception
            ' Rolling back restores the deleted rows, and the button keeps its colour, so the data
            ' still shows as unsaved.
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo3", Err.Description, "SaveAgeNotSNEMale Routine", Err.Number)
        End Try
    End Sub

    Private Sub GetAge()
        Try
            Dim col As Short
            Dim row As Short
            rs = New ADODB.Recordset
            rs.Open("SELECT * from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 1 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
            Do While rs.EOF = False
                'display all levels
                col = (rs.Fields("LevelCD").Value +1)
                row = (rs.Fields("Age").Value -8)
                gridAge.SetText(col, row, rs.Fields("Quantity").Value)
                rs.MoveNext()
            Loop
            rs.Close()
            Exit Sub
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo3", Err.Description, "Load Data Routine", Err.Number)
        End Try
        Exit Sub
    End Sub

    Private Sub frmLearnerInfo3_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the level flags that GetColumns set before the connection is closed.
        For i As Short = 1 To 8
            vtotal(i) = 0
        Next
        CloseCon()
    End Sub
    Private Sub GetColumns()
        Dim ecd As Short
        Dim ct As New ADODB.Recordset
        ' One row per LevelCD that has enrolment in question 2.3 for this school, capture and
        ' year.
        ct.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)
        If ct.EOF = True Then
            Dim msg As String = "You cannot continue as you have not entered your control totals in Question 2.3"
            UserMessage(msg)
            ' With no control totals, saving is disabled, but the form stays open and editable.
            Me.cmdSave.Enabled = False
        End If
        Do While ct.EOF = False

            ' Marks the level as present; the value of Total is not used, only that the row
            ' exists.
            vtotal(ct.Fields("levelCD").Value) = 1
            ct.MoveNext()
        Loop

        ct.Close()
        For ecd = 1 To 8
            If vtotal(ecd) = 0 Then
                ' Level ecd is held in grid column ecd + 1, so a level with no enrolment has its
                ' column locked and greyed.
                gridAge.Col = ecd + 1
                gridAge.Lock = True
                gridAge.BackColor = System.Drawing.SystemColors.Control
            End If
        Next
    End Sub

	Private Sub gridAge_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridAge.KeyPressEvent
		' Yellow marks unsaved edits; CheckSaveButton is given this same button when the user
		' leaves the form.
		Me.cmdSave.BackColor = System.Drawing.Color.Yellow
	End Sub
End Class
