''' <summary>
''' Shows, edits and saves the staff head counts for one school in a spreadsheet grid, keyed by the
''' globals gEmisnumber, gYear and gcaptureCD. On load, GetStaffData reads the tbl_StaffCount rows
''' for that key into fixed grid cells. SaveStaffData deletes those rows and writes one row back for
''' each non-empty cell. A cell's column and row map to a set of code values, and the two routines
''' apply the same mapping in opposite directions. The save button's colour is the shared flag for
''' unsaved edits: a key press turns it yellow and a successful save turns it back to the control
''' colour. The navigation buttons go through CheckSaveButton before they switch forms.
''' </summary>
Public Class frmStaff
    Private Sub frmStaff_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [STAFF INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
            ' Rows 1 and 2 hold a header that is hidden on screen and unhidden only while
            ' printing.
            gridStaff.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
            gridStaff.SetText(1, 2, "Staff Information")

        ' The connection has to be open before GetStaffData reads through cn. GetStaffData also
        ' calls OpenCon itself.
        OpenCon()
        GetStaffData()
        ' The row is hidden by first selecting it through Row and then setting RowHidden, so each
        ' step takes two lines.
        gridStaff.Row = 1
        gridStaff.RowHidden = True
        gridStaff.Row = 2
        gridStaff.RowHidden = True
        gridStaff.Height = 390
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveStaffData()
    End Sub
   
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmLearnerInfo2.Show()
            Me.Close()
        End If
    End Sub
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmGeneralInfo2.Show()
            Me.Close()
        End If
    End Sub
    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The print dialog only gates whether the grid prints. The PrintDocument it is given is not
    ''' used by PrintSheet.
    ''' </summary>
    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim result As System.Windows.Forms.DialogResult
        Try
            Dim m_Document As New Printing.PrintDocument
            Dim m_cd1Print As New System.Windows.Forms.PrintDialog
            m_cd1Print.Document = m_Document
            If m_cd1Print.ShowDialog() = DialogResult.OK Then
                ' The header rows are unhidden so the printout carries the EMIS number and title,
                ' then hidden again after PrintSheet.
                gridStaff.Row = 1
                gridStaff.RowHidden = False
                gridStaff.Row = 2
                gridStaff.RowHidden = False

                gridStaff.PrintSheet()
                gridStaff.Row = 1
                gridStaff.RowHidden = True
                gridStaff.Row = 2
                gridStaff.RowHidden = True

            ElseIf result = DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmEducatorData", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces this school's stored counts with the grid contents. The main block is columns 4–11
    ''' by rows 7–12, and a second block is column 4 by rows 16–21.
    ''' </summary>
    Private Sub SaveStaffData()
        Dim i, j As Short
        Dim m As Object
        Dim StaffCategoryCD, GenderCD As Short, DurationCD As Short
        Dim AppointmentNatureCD As Short, RemunerationCD As Short
        Try
            ' FIRST Delete All the staff data for this emis number
            '****************************************************
            cn.Execute("Delete * from tbl_StaffCount where NatEmis = " & gEmisnumber & "  and  dataYear =" & gYear & " and captureCD = " & gcaptureCD)
            ' Each pair of rows shares one StaffCategoryCD (7–8 → 1, 9–10 → 2, 11–12 → 3). The odd
            ' row of each pair sets AppointmentNatureCD 1 and the even row sets 2.
            For j = 7 To 12
                For i = 4 To 11
                    m = Nothing
                    Select Case j
                        Case 7, 8
                            StaffCategoryCD = 1
                            If j = 7 Then AppointmentNatureCD = 1
                            If j = 8 Then AppointmentNatureCD = 2
                        Case 9, 10
                            StaffCategoryCD = 2
                            If j = 9 Then AppointmentNatureCD = 1
                            If j = 10 Then AppointmentNatureCD = 2
                        Case 11, 12
                            StaffCategoryCD = 3
                            If j = 11 Then AppointmentNatureCD = 1
                            If j = 12 Then AppointmentNatureCD = 2
                    End Select
                    ' Columns encode three codes together. Even columns set GenderCD 1 and odd
                    ' columns set 2. Columns 4,5,8,9 set DurationCD 1 and 6,7,10,11 set 2. Columns
                    ' 4–7 set RemunerationCD 1 and 8–11 set 2.
                    Select Case i
                        Case 4, 6, 8, 10
                            ' male
                            GenderCD = 1
                        Case 5, 7, 9, 11
                            ' female
                            GenderCD = 2
                    End Select
                    Select Case i
                        Case 4, 5, 8, 9
                            ' full time
                            DurationCD = 1
                        Case 6, 7, 10, 11
                            ' part time
                            DurationCD = 2
                    End Select
                    Select Case i
                        Case 4, 5, 6, 7
                            'permanent
                            RemunerationCD = 1
                        Case 8, 9, 10, 11
                            'temporary
                            RemunerationCD = 2
                    End Select
                    ' Only cells whose value is not Nothing produce a row. Val turns the cell text
                    ' into the stored quantity.
                    gridStaff.GetText(i, j, m)
                    If Not m Is Nothing Then
                        ' AppointmentNatureCD is written to the GenderCD field and GenderCD to the
                        ' AppointmentnatureCD field, and GetStaffData reads them back in the same
                        ' way. For example, column 5, row 11 stores StaffcategoryCD 3, GenderCD
                        ' field 1, RemunerationCD 1, DurationCD 1 and AppointmentnatureCD field 2,
                        ' and is read back into column 5, row 11.
                        cn.Execute("Insert into tbl_StaffCount(NatEMIS,StaffcategoryCD,GenderCD,RemunerationCD,DurationCD,AppointmentnatureCD,datayear,quantity,captureCD)VALUES(" & gEmisnumber & "," & StaffCategoryCD & "," & AppointmentNatureCD & "," & RemunerationCD & "," & DurationCD & "," & GenderCD & "," & gYear & "," & Val(m) & "," & gcaptureCD & ")")
                    End If
                Next i
            Next j
            ' The second block has no duration or remuneration split. Its rows are stored with
            ' RemunerationCD 3, DurationCD 0 and AppointmentnatureCD 0, and the row pair's
            ' odd/even code goes into the GenderCD field.
            For j = 16 To 21
                m = Nothing

                Select Case j
                    Case 16, 17
                        StaffCategoryCD = 1
                        If j = 16 Then AppointmentNatureCD = 1
                        If j = 17 Then AppointmentNatureCD = 2
                    Case 18, 19
                        StaffCategoryCD = 2
                        If j = 18 Then AppointmentNatureCD = 1
                        If j = 19 Then AppointmentNatureCD = 2
                    Case 20, 21
                        StaffCategoryCD = 3
                        If j = 20 Then AppointmentNatureCD = 1
                        If j = 21 Then AppointmentNatureCD = 2
                End Select
                gridStaff.GetText(4, j, m)
                If Not m Is Nothing Then
                    cn.Execute("Insert into tbl_StaffCount(NatEMIS,StaffcategoryCD,GenderCD,RemunerationCD,DurationCD,AppointmentnatureCD,datayear,quantity,captureCD)VALUES(" & gEmisnumber & "," & StaffCategoryCD & "," & AppointmentNatureCD & ",3,0,0," & gYear & "," & Val(m) & "," & gcaptureCD & ")")
                End If
            Next j
            SaveLogData(g_user, g_usercode, "tbl_StaffCount", gEmisnumber, Now())
            ' Resetting the colour clears the unsaved-edits marker. It runs only when every
            ' statement before it succeeded, because an error jumps to the Catch block.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
        Catch ex As Exception
            ErrorMessage("frmStaff", Err.Description, "SaveStaffData Routine", Err.Number)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds cell positions from each record's codes, the inverse of SaveStaffData.
    ''' RemunerationCD 1 or 2 records go to the main block and RemunerationCD 3 records go to column
    ''' 4 of rows 16–21.
    ''' </summary>
    Private Sub GetStaffData()
        '*********************************
        ' populate spread run this for every grid
        '*********************************
        Dim i, j As Short
        Dim RemunerationCD As Double
        Dim StaffCategoryCD, DurationCD As Object
        Dim rs As ADODB.Recordset
        OpenCon()
        Try
            rs = New ADODB.Recordset
            rs.Open("Select * from tbl_staffcount where NatEmis = " & gEmisnumber & "  and  dataYear =" & gYear & " and captureCD = " & gcaptureCD, cn)

            While Not rs.EOF
                ' A record with RemunerationCD 0 ends the whole load at once, so any records after
                ' it are not shown.
                RemunerationCD = rs.Fields("RemunerationCD").Value

                If RemunerationCD = 0 Then
                    Exit Sub
                ElseIf RemunerationCD <> 3 Then
                    StaffCategoryCD = rs.Fields("staffcategoryCD").Value
                    ' The GenderCD field picks the odd (1) or even (2) row inside the pair chosen
                    ' by staff category.
                    If StaffCategoryCD = 1 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 7
                        If rs.Fields("genderCd").Value = 2 Then j = 8
                    ElseIf StaffCategoryCD = 2 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 9
                        If rs.Fields("genderCd").Value = 2 Then j = 10
                    ElseIf StaffCategoryCD = 3 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 11
                        If rs.Fields("genderCd").Value = 2 Then j = 12
                    End If
                    RemunerationCD = rs.Fields("remunerationCD").Value

                    ' RemunerationCD picks columns 4–7 or 8–11, DurationCD picks the first or
                    ' second pair inside them, and the AppointmentnatureCD field picks the left
                    ' (1) or right (2) column of that pair.
                    If RemunerationCD = 1 Then
                        DurationCD = rs.Fields("DurationCD").Value
                        If DurationCD = 1 Then
                            If rs.Fields("appointmentnaturecd").Value = 1 Then i = 4
                            If rs.Fields("appointmentnaturecd").Value = 2 Then i = 5
                        ElseIf DurationCD = 2 Then
                            If rs.Fields("appointmentnaturecd").Value = 1 Then i = 6
                            If rs.Fields("appointmentnaturecd").Value = 2 Then i = 7
                        End If
                    ElseIf RemunerationCD = 2 Then
                        DurationCD = rs.Fields("DurationCD").Value
                        If DurationCD = 1 Then
                            If rs.Fields("appointmentnaturecd").Value = 1 Then i = 8
                            If rs.Fields("appointmentnaturecd").Value = 2 Then i = 9
                        ElseIf DurationCD = 2 Then
                            If rs.Fields("appointmentnaturecd").Value = 1 Then i = 10
                            If rs.Fields("appointmentnaturecd").Value = 2 Then i = 11
                        End If

                    End If
                    ' If a code has none of the expected values, i or j keeps its value from the
                    ' previous record, or stays 0 on the first record. The quantity then lands in
                    ' that cell.
                    gridStaff.SetText(i, j, rs.Fields("quantity"))
                    rs.MoveNext()
                Else
                    ' RemunerationCD 3 records are placed only by staff category and the GenderCD
                    ' field, matching the second loop in SaveStaffData.
                    StaffCategoryCD = rs.Fields("staffcategoryCD").Value
                    If StaffCategoryCD = 1 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 16
                        If rs.Fields("genderCd").Value = 2 Then j = 17
                    ElseIf StaffCategoryCD = 2 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 18
                        If rs.Fields("genderCd").Value = 2 Then j = 19
                    ElseIf StaffCategoryCD = 3 Then
                        If rs.Fields("genderCd").Value = 1 Then j = 20
                        If rs.Fields("genderCd").Value = 2 Then j = 21
                    End If
                    gridStaff.SetText(4, j, rs.Fields("quantity").Value)

                    rs.MoveNext()
                End If
            End While

            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmGeneralInfo", Err.Description, " GetStaffData Routine", Err.Number)
        End Try
    End Sub

    Private Sub gridStaff_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridStaff.KeyPressEvent
            ' Any key press in the grid marks the form as having unsaved changes by colouring the
            ' save button yellow.
            cmdSave.BackColor = Color.Yellow

    End Sub
End Class
