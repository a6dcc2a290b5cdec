''' <summary>
''' Lets the user enter, for one school, capture and year, how many learners enrolled for the first
''' time per level and gender, and how many learners fall into each employment status per level and
''' gender, both in one spreadsheet grid. On load, GetColumns reads which levels have enrolment
''' totals in tbl_Learner_Enrolled and locks and greys the grid cells of levels with none. The two
''' loaders then fill rows 6–7 and rows 13–22 from their tables through the shared connection cn.
''' Save replaces both tables' rows in separate transactions, and the employment save runs only if
''' the first-time save succeeded. Key presses colour Save yellow, a successful employment save
''' resets it, and navigation checks CheckSaveButton before leaving.
''' </summary>
Public Class frmLearnerInfo7

    'Purpose :Capture the leatner information -Number of learners enrolled for the first time in 2016/17 

    Dim vtotal(9) As Short 'Set an array to hold control totals from enrolment spreadsheet.
    ''' <summary>
    ''' Recordset shared by GetFirstTimeEnrolment and GetEmploymentStatus; GetColumns declares its
    ''' own local rs, which hides this field.
    ''' </summary>
    Dim rs As ADODB.Recordset
    Private Sub frmLearnerInfo7_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString + " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  " & "CaptureID = " & gcaptureCD & ")"
        gridFirstTimeEnrolment.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridFirstTimeEnrolment.SetText(1, 2, "Learner Information")

        ' Called before the three loaders below because each of them queries through cn.
        OpenCon()

        'Get control totals from enrolment spreadsheet 
        GetColumns()
        'Display the first time enrolment information 
        GetFirstTimeEnrolment()
        'Get Employment Status 
        GetEmploymentStatus()

        'Hides instruction length.
        gridFirstTimeEnrolment.Row = 1
        ' Rows 1 and 2 hold the EMIS number and heading set above; they stay hidden on screen and
        ' are shown only while printing.
        gridFirstTimeEnrolment.RowHidden = True
        gridFirstTimeEnrolment.Row = 2
        gridFirstTimeEnrolment.RowHidden = True

        gridFirstTimeEnrolment.Height = 371

    End Sub

    Private Sub frmLearnerInfo7_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        DeleteRec("tbl_Learner_FirstTime_Enrolment", 2, "")

        'Save enrollment of learners for the first time.
        If Not SaveFirstTimeEnrolment() Then Exit Sub
        'Save employment status
        SaveEmploymentStatus()

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Navigation goes ahead only when CheckSaveButton returns True; otherwise the form stays
        ' open.
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            frmSNELearners.Show()
            Me.Dispose()
        End If
    End Sub


    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            frmLearnerInfo6.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(Me.cmdSave, Me) = True Then
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim tResult As DialogResult
        Try
            Dim printdoc As New System.Drawing.Printing.PrintDocument
            Dim tPrintDialog As New PrintDialog
            tPrintDialog.Document = printdoc 'Add the document to the dialog box...        
            'check to see if user clicked print 
            If (tPrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' The two heading rows are unhidden so the EMIS number and title appear on the
                ' printout, then hidden again so the screen returns to its loaded state.
                gridFirstTimeEnrolment.Row = 1
                gridFirstTimeEnrolment.RowHidden = False
                gridFirstTimeEnrolment.Row = 2
                gridFirstTimeEnrolment.RowHidden = False
                gridFirstTimeEnrolment.PrintSheet()
                gridFirstTimeEnrolment.Row = 1
                gridFirstTimeEnrolment.RowHidden = True
                gridFirstTimeEnrolment.Row = 2
                gridFirstTimeEnrolment.RowHidden = True
                Exit Sub
            ElseIf (tResult = Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If

        Catch ex As Exception

            Call ErrorMessage("frmLearnerInfo7", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub
    'SAVE First time answers 
    Private Function SaveFirstTimeEnrolment() As Boolean
        Dim J As Short
        Dim I As Short
        Dim J1 As Short, I1 As Short
        Dim cellValue, mksql As Object
        Try
            ' The delete and every insert share one transaction, so any failure rolls back to the
            ' rows saved before.
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_FirstTime_Enrolment Where NatEMIS = " & gEmisnumber & " and " & "CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
            ' Grid rows 6 and 7 become GenderCD 1 and 2, and columns 2 to 9 become LevelCD 1 to 8;
            ' for example the cell in column 4, row 7 is saved as LevelCD 3, GenderCD 2.
            For J = 6 To 7
                J1 = J - 5 'Table fields
                For I = 2 To 9
                    cellValue = Nothing
                    I1 = I - 1 'Table Fields
                    gridFirstTimeEnrolment.GetText(I, J, cellValue)
                    ' Empty cells return Nothing and insert no row; text that CDbl cannot convert
                    ' throws, which rolls back the whole save and returns False, so the employment
                    ' status is not saved.
                    If Not cellValue Is Nothing Then
                        mksql = "INSERT INTO tbl_Learner_FirstTime_Enrolment(NatEMIS,CaptureCD,ProvinceCD,levelCD,GenderCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & I1 & "," & J1 & "," & CDbl(cellValue) & "," & gYear & ")"
                        cn.Execute(mksql)
                    End If

                Next
            Next
            cn.CommitTrans()
            ' Logged only after the commit, so a failed save leaves no log entry.
            SaveLogData(g_user, g_usercode, "tbl_Learner_FirstTime_Enrolment", gEmisnumber, Now())
            Return True

        Catch ex As Exception
            cn.RollbackTrans()

            Call ErrorMessage("frmLearnerInfo7", Err.Description, "SaveFirstTimeEnrolment Routine", Err.Number)
            Return False
        End Try

    End Function
    'Display First time enrollment data
    Private Sub GetFirstTimeEnrolment()
        Dim Row As Short
        Dim Col As Short
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * from tbl_Learner_FirstTime_Enrolment Where NatEMIS = " & gEmisnumber & " and " & "CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)
            While Not rs.EOF
                ' Reverses the save mapping: GenderCD 2 with LevelCD 3 goes to row 7, column 4.
                Row = CShort(Val(rs.Fields("Gendercd").Value) + 5)
                Col = rs.Fields("LevelCD").Value + 1
                gridFirstTimeEnrolment.SetText(Col, Row, rs.Fields("Quantity").Value)
                rs.MoveNext()

            End While
            rs.Close()

        Catch ex As Exception

            Call ErrorMessage("frmLearnerInfo7", Err.Description, "GetFirstTimeEnrolment Routine", Err.Number)
        End Try

    End Sub

    Private Sub GetColumns()
        'Get column totals from Enrolment spreadsheet
        Dim V As Short          'Control Total in spread.
        Dim G As Short          'Gender total in spread.
        Dim rs As ADODB.Recordset
        G = 0

        rs = New ADODB.Recordset
        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis, " _
                & " Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and " & "CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis, " _
                & " tbl_Learner_Enrolled.LevelCD", cn)

        ' Loading still continues, but vtotal keeps all zeros, so every cell of both blocks is
        ' locked below.
        If rs.EOF Then
            UserMessage("You cannot continue as you have not entered your control totals in Question 2.3")
            cmdSave.Enabled = False
        End If
        'Place control totals in an array called vtotal.

        While Not rs.EOF
            ' Only marks a level as having enrolment; the summed Total is not kept. The lock loops
            ' read flags 1 to 8 only.
            vtotal(rs.Fields("levelCD").Value) = 1
            rs.MoveNext()
        End While
        rs.Close()
        'Lock rows not used in spread.
        For G = 6 To 7
            For V = 1 To 8
                If vtotal(V) = 0 Then
                    gridFirstTimeEnrolment.Row = G
                    gridFirstTimeEnrolment.Col = V + 1
                    gridFirstTimeEnrolment.Lock = True
                    gridFirstTimeEnrolment.BackColor = System.Drawing.SystemColors.Control
                End If
            Next
        Next
        ' Employment block: rows 13–22, where a level's column is level plus 2. If level 3 has no
        ' enrolment, column 4 in rows 6–7 and column 5 in rows 13–22 are locked and greyed.
        For G = 13 To 22
            For V = 1 To 8
                If vtotal(V) = 0 Then
                    gridFirstTimeEnrolment.Row = G
                    gridFirstTimeEnrolment.Col = V + 2
                    gridFirstTimeEnrolment.Lock = True
                    gridFirstTimeEnrolment.BackColor = System.Drawing.SystemColors.Control
                End If
            Next
        Next


    End Sub

    'Save employment status
    Private Sub SaveEmploymentStatus()
        Dim J As Short, I As Short          'Counters
        Dim cellValue As Object
        Dim mksql As String
        Dim gender As Short 'To hold the gender code being saved.
        Dim level As Short
        Dim employment As Short 'Employed, UNemployed, Strikers, Earning pension etc.

        Try
            ' Same pattern as the first-time save: delete and reinsert in one transaction, rolled
            ' back on any error.
            cn.BeginTrans()
            cn.Execute("Delete from tbl_Learner_EmploymentStatus Where " & " NatEMIS =" & gEmisnumber & " and " & "CaptureCD = " & gcaptureCD & " and DataYear =" & gYear)
            For J = 13 To 22
                ' Each pair of rows is one employment status: rows 13–14 give status 1, up to rows
                ' 21–22 for status 5. Even offsets are gender 1 and odd offsets gender 2; for
                ' example row 18 has offset 5, so status 3 and gender 2.
                Select Case J - 13
                    Case 0, 1
                        employment = 1
                    Case 2, 3
                        employment = 2
                    Case 4, 5
                        employment = 3
                    Case 6, 7
                        employment = 4
                    Case 8, 9
                        employment = 5
                End Select

                Select Case J - 13
                    Case 0, 2, 4, 6, 8
                        gender = 1
                    Case Else
                        gender = 2
                End Select
                For I = 3 To 10
                    ' Columns 3 to 10 map to LevelCD 1 to 8.
                    level = I - 2
                    cellValue = Nothing
                    gridFirstTimeEnrolment.GetText(I, J, cellValue)
                    If Not cellValue Is Nothing Then
                        mksql = "INSERT INTO tbl_Learner_EmploymentStatus(NatEMIS,CaptureCD,ProvinceCD,EmploymentStatusCD,GenderCD,LevelCD,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & employment & "," & gender & "," & level & " ," & CDbl(cellValue) & "," & gYear & ")"
                        cn.Execute(mksql)

                    End If
                Next
            Next
            cn.CommitTrans()

            ' The Save colour is reset only after the commit, so a failed save leaves it yellow.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveLogData(g_user, g_usercode, "tbl_Learner_EmploymentStatus", gEmisnumber, Now())


        Catch ex As Exception
            cn.RollbackTrans()

            Call ErrorMessage("frmLearnerInfo2", Err.Description, "SaveEmploymentStatus", Err.Number)
        End Try

    End Sub
    Private Sub GetEmploymentStatus()

        Dim Col As Short
        Dim Row As Short
        Try
            rs = New ADODB.Recordset
            rs.Open("SELECT * FROM tbl_Learner_EmploymentStatus Where  " & " NatEMIS =" & gEmisnumber & " and " & "CaptureCD = " & gcaptureCD & " and DataYear =" & gYear, cn)

            While Not rs.EOF
                Col = CShort(Val(rs.Fields("LevelCD").Value) + 2)
                ' Reverses the save mapping: status 3 with gender 2 gives 2×3+2+10 = 18, and
                ' LevelCD 3 gives column 5.
                Row = CShort(2 * Val(rs.Fields("EmploymentstatusCD").Value) + Val(rs.Fields("Gendercd").Value) + 10)
                gridFirstTimeEnrolment.SetText(Col, Row, rs.Fields("Quantity").Value)
                rs.MoveNext()

            End While

        Catch ex As Exception

            Call ErrorMessage("frmLearnerInfo2", Err.Description, "GetEmploymentStatus Routine", Err.Number)
        End Try
        ' Kept outside the Try so the recordset is also closed after an error partway through
        ' reading.
        If rs.State = 1 Then rs.Close() ' 1 is adStateOpen; a failed Open leaves it closed

    End Sub



    Private Sub gridFirstTimeEnrolment_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridFirstTimeEnrolment.KeyPressEvent
        ' Any key typed in the grid colours Save yellow; SaveEmploymentStatus clears it on
        ' success.
        cmdSave.BackColor = Color.Yellow
    End Sub
End Class
