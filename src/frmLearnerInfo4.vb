' Captures female learner counts (GenderCD 2, LSEN_YN 0) by age and level for one school, capture
' and year in a spreadsheet grid, and stores them in tbl_Learner_AgeEnrolment. On load the form
' opens the shared connection, fills the grid from saved rows, locks level columns that have no
' totals in tbl_Learner_Enrolled, and then checks gender totals. Save, Next and Previous first
' require CompareGenderTotals to pass over grid rows 7 to 48, and Save then rewrites all rows in
' one transaction. Grid rows and columns map to age and level by fixed offsets that GetAge and
' SaveAge share.
Imports ADODB

Public Class frmLearnerInfo4
	Inherits System.Windows.Forms.Form
    Dim rs As Recordset
    ''' <summary>
    ''' Per-level flags indexed by LevelCD. GetColumns sets an entry to 1 when tbl_Learner_Enrolled
    ''' has totals for that level, and only indices 1 to 8 are read, each tied to grid column index
    ''' plus 1.
    ''' </summary>
    Dim vtotal(9) As Short
	
	
	Private Sub frmLearnerInfo4_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        gridAge.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridAge.SetText(1, 2, "Learner Age Information")

        'Fills rows with years
        Call NumberYear(gridAge)

        Call OpenCon()
        Call GetAge()
        Call GetColumns()


        ' Rows 1 and 2 hold the EMIS number and title written above. They stay hidden on screen,
        ' and cmdPrintPage_Click shows them only while printing.
        gridAge.Row = 1
        gridAge.RowHidden = True

        gridAge.Row = 2
        gridAge.RowHidden = True

        ' Run last so the grid already holds saved counts and locked columns before totals are
        ' compared; on this (the UI) thread, as it reads the grid and the shared connection.
        Call Check()


    End Sub
    ''' <summary>
    ''' Warns, without blocking, when saved rows already exist and the grid's totals fail
    ''' CompareGenderTotals over rows 7 to 48. The loop body always reaches Return, so it runs at
    ''' most once and only tests that the recordset is not empty. With no saved rows, nothing is
    ''' checked.
    ''' </summary>
    Private Sub Check()

        rs = New Recordset
        rs.Open("SELECT * from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 2 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)

        Do While rs.EOF = False

            Dim Col As Int32 = 7

            Dim vlist As New List(Of Int32)

            Do While Col <= 48
                vlist.Add(Col)
                Col += 1
            Loop

            ' Checks if Gender Totals are the same
            If CompareGenderTotals(gridAge, vlist, 2, 2, False) = False Then

                Dim Msg As String

                Msg = "THE TOTALS FOR TABLE 3.2.2 DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3"

                'write the message to the user
                UserMessage(Msg)

                Return


            End If

            Return

        Loop
    End Sub

    ''' <summary>
    ''' Saving is refused while the gender totals disagree. The message is shown and the grid is
    ''' left as it is.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click


        Dim vlist As New List(Of Int32)
        Dim Col As Int32 = 7
        Do While Col <= 48
            vlist.Add(Col)
            Col += 1
        Loop

        If CompareGenderTotals(gridAge, vlist, 2, 2, False) = False Then

            Dim Msg As String

            Msg = "THE TOTALS FOR TABLE 3.2.2 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"

            'write the message to the user
            UserMessage(Msg)

        Else


            Call SaveAge()

        End If


    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click

        Dim vlist As New List(Of Int32)
        Dim Col As Int32 = 7
        Do While Col <= 48
            vlist.Add(Col)
            Col += 1
        Loop

        If CompareGenderTotals(gridAge, vlist, 2, 2, False) = False Then

            Dim Msg As String

            Msg = "THE TOTALS FOR TABLE 3.2.2 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"

            'write the message to the user
            UserMessage(Msg)

        Else


            ' CheckSaveButton receives the Save button and the form. Only when it returns True
            ' does the form open the next page and dispose itself.
            If CheckSaveButton(cmdSave, Me) = True Then

                frmLearnerInfo5.Show()
                Me.Dispose()

            End If
        End If

    End Sub

    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click

        Dim vlist As New List(Of Int32)
        Dim Col As Int32 = 7
        Do While Col <= 48
            vlist.Add(Col)
            Col += 1
        Loop

        If CompareGenderTotals(gridAge, vlist, 2, 2, False) = False Then

            Dim Msg As String

            Msg = "THE TOTALS FOR TABLE 3.2.2 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3"

            'write the message to the user
            UserMessage(Msg)

        Else

            If CheckSaveButton(cmdSave, Me) = True Then

                frmLearnerInfo3.Show()
                Me.Dispose()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaves by disposing this form only when CheckSaveButton agrees. Unlike Next and Previous, no
    ''' totals check is made here.
    ''' </summary>
    Private Sub cmdMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenu.Click

        If CheckSaveButton(cmdSave, Me) = True Then

            Me.Dispose()

        End If

    End Sub


    Private Sub cmdPrintPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintPage.Click

        Dim response As DialogResult

        Try

            Dim printDoc As New System.Drawing.Printing.PrintDocument()
            Dim dlg As New PrintDialog

            dlg.Document = printDoc

            ' The two hidden header rows are shown just for PrintSheet and hidden again
            ' afterwards, so the printout carries the EMIS number and title.
            If dlg.ShowDialog() = DialogResult.OK Then

                gridAge.Row = 1

                gridAge.RowHidden = False

                gridAge.Row = 2
                gridAge.RowHidden = False

                gridAge.PrintSheet()


                gridAge.Row = 1

                gridAge.RowHidden = True

                gridAge.Row = 2
                gridAge.RowHidden = True
            ElseIf response = System.Windows.Forms.DialogResult.Cancel Then
                'Do Nothing

                Exit Sub

            End If

        Catch ex As Exception
            ErrorMessage("frmLearnerInfo4", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub





    ''' <summary>
    ''' Replaces this school's saved female rows with the grid's contents. It deletes first, then
    ''' inserts one row per filled cell, all on the shared connection, so the commit or rollback
    ''' covers both steps.
    ''' </summary>
    Private Sub SaveAge()

        'Saves the age data

        Try

            Dim l, col As Short
            Dim FemaleQty, Age, GenderCD, LevelCD As Object

            'Remove rows, in one transaction with the inserts so that a failed save keeps them
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 2 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)

            Col = 7
            Do While Col <= 48

                ' Grid row to age: row 7 is age 15 and row 48 is age 56. GetAge inverts this with
                ' Age - 8.
                Age = Col + 8

                'Level columns
                l = 2

                Do While l <= 9

                    FemaleQty = Nothing 'Variable for Data

                    Select Case (l - 2)
                        Case 0 To 7
                            GenderCD = 2
                        Case Else
                            'Do nothing
                    End Select

                    ' Grid column to level: column 2 is LevelCD 1 and column 9 is LevelCD 8. For
                    ' example, the cell at column 3, row 10 is saved as LevelCD 2, Age 18, and
                    ' GetAge puts it back at column 3, row 10.
                    LevelCD = l - 1

                    gridAge.GetText(l, Col, FemaleQty)

                    ' Only cells for which GetText leaves a value get a row. Other cells stay
                    ' absent, because the delete has already removed their old rows.
                    If FemaleQty Is Nothing = False Then

                        ' GenderCD 2 and LSEN_YN 0 are fixed in the statement. A non-numeric cell
                        ' makes CDbl throw, and the Catch ends the save and undoes the delete and
                        ' earlier inserts.
                        cn.Execute("INSERT INTO tbl_Learner_AgeEnrolment(NatEMIS,CaptureCD,ProvinceCD,Age,levelCD,GenderCD,LSEN_YN,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & Age & "," & LevelCD & ",2,0," & CDbl(FemaleQty) & "," & gYear & ")")

                    End If

                    l = l + 1

                Loop

                Col = Col + 1

            Loop
            cn.CommitTrans()
            ' Puts back the colour that gridAge_KeyPressEvent turned yellow, and only after the
            ' commit succeeds.
            cmdSave.BackColor = SystemColors.Control

            ' The save is logged only after a successful commit, never after a rollback.
            SaveLogData(g_user, g_usercode, "tbl_Learner_AgeEnrolment", gEmisnumber, Now)

        Catch ex As Exception
            cn.RollbackTrans()
            ErrorMessage("frmLearnerInfo4", Err.Description, "Save Data Routine", Err.Number)
        End Try

    End Sub
    ''' <summary>
    ''' Writes each saved Quantity into the cell given by the inverse of SaveAge's mapping (column =
    ''' LevelCD + 1, row = Age - 8). An error stops loading at that record and is reported through
    ''' ErrorMessage.
    ''' </summary>
    Private Sub GetAge()

        'Gets the age data

        Try

            Dim col, row As Short

            rs = New Recordset
            rs.Open("SELECT * from tbl_Learner_AgeEnrolment Where LSEN_YN = 0 and GenderCD = 2 and NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)

            Do While rs.EOF = False

                col = rs.Fields("LevelCD").Value + 1 'create the column number

                row = rs.Fields("Age").Value - 8


                gridAge.SetText(col, row, rs.Fields("Quantity").Value)

                rs.MoveNext()

            Loop

            rs.Close()

        Catch ex As Exception
            ErrorMessage("frmLearnerInfo4", Err.Description, "GetAgeFemale Routine", Err.Number)
        End Try

    End Sub


    Private Sub frmLearnerInfo4_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears level flags 1 to 8, then closes the connection that OpenCon opened at load.
        Dim col As Short

        For col = 1 To 8
            vtotal(col) = 0
        Next col


        Call CloseCon()
    End Sub
    ''' <summary>
    ''' Reads per-level enrolment totals for this school, capture and year. With none at all, it
    ''' warns and disables Save, so nothing can be saved from this form. Each level found sets its
    ''' vtotal flag, and every level from 1 to 8 left unflagged has its grid column (level + 1)
    ''' locked and greyed. For example, no LevelCD 4 totals locks column 5.
    ''' </summary>
    Private Sub GetColumns()

        Dim rs As New Recordset

        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM " & _
                "tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & _
                " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)

        If rs.EOF = True Then

            Dim Msg As String

            Msg = "You cannot continue as you have not entered your control totals in Question 2.3"

            'write the message to the user
            UserMessage(Msg)
            cmdSave.Enabled = False

        End If


        'If there is a record then get existing data
        Do While rs.EOF = False

            vtotal(rs.Fields("levelCD").Value) = 1

            rs.MoveNext()

        Loop

        rs.Close()


        Dim col As Short

        For col = 1 To 8
            If vtotal(col) = 0 Then

                gridAge.Col = col + 1


                gridAge.Lock = True
                gridAge.BackColor = System.Drawing.SystemColors.Control

            End If
        Next col

    End Sub

    Private Sub gridAge_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridAge.KeyPressEvent
        ' Any keystroke in the grid turns Save yellow, and the button is passed to CheckSaveButton
        ' before leaving the form.
        cmdSave.BackColor = System.Drawing.Color.Yellow

    End Sub

End Class
