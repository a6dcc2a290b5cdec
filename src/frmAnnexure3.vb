''' <summary>
''' Edits one annexure sheet of per-country quantities for the current school, capture and year,
''' held in a spreadsheet grid whose rows 4 to 33 map to country codes. Loading fills the grid from
''' tbl_AnnexureA, and any cell edit turns the Save button yellow, which marks unsaved changes.
''' Saving deletes the stored rows for codes 121 to 180, reinserts every non-zero cell and then
''' reloads the grid. The Previous, Main Menu and Next buttons leave the form only when
''' CheckSaveButton returns True.
''' </summary>
Public Class frmAnnexure3


    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmAnnexure2.Show()
            Me.Dispose()
        End If

    End Sub

    Private Sub cmdMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmSelectSchool.Show()
            Me.Dispose()
        End If
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Yellow is the unsaved-changes marker set by grid_EditChange, so Save does nothing until
        ' the grid has been edited.
        If cmdSave.BackColor <> Color.Yellow Then
            Exit Sub
        Else
            Cursor = Cursors.WaitCursor
            SaveAnnexure()
            ' Reloading shows what was actually stored, so zero or non-numeric cells come back
            ' blank.
            GetAnnexure()
            Cursor = Cursors.Default
            cmdSave.BackColor = DefaultBackColor
        End If

    End Sub

    Private Sub SaveAnnexure()

        'set loop value

        Dim loopvalue As Integer = 0
        Dim CommandString As String

        OpenCon()

        'first delete the records from Annexure
        CommandString = "Delete * from tbl_AnnexureA where NatEmis = " & gNumber & " and CaptureCD = " & gcaptureCD & " and DataYear = " & gYear & " and CountryCD > 120  and CountryCD < 181"
        ' The delete covers exactly the codes 121 to 180 that the loop below writes, so a cell
        ' cleared to zero leaves no old row behind.
        cn.Execute(CommandString)
        CloseCon()

        'variables to store variables and integer convertions


        Dim XQuantAttendColumn As String = ""
        Dim XQuantQualColumn As String = ""
        Dim countryCD As Integer = 0
        Dim countryCD2 As Integer = 0
        Dim Quantqual As Integer = 0
        Dim QuantAttend As Integer = 0

        'set loop start
        loopvalue = 4
        ' Covers grid rows 4 to 33 inclusive, 30 rows, and each row can yield two records.
        Do Until loopvalue = 34

            grid.Row = loopvalue
            grid.Col = 2

            XQuantAttendColumn = grid.Value.ToString
            ' When parsing fails, TryParse sets the result to 0, so blank or non-numeric cells are
            ' skipped rather than keeping the previous row's value.
            Integer.TryParse(XQuantAttendColumn, QuantAttend)

            grid.Col = 5
            XQuantQualColumn = grid.Value.ToString
            Integer.TryParse(XQuantQualColumn, Quantqual)

            If QuantAttend <> 0 Then
                ' Column 2 maps row to code by adding 117, e.g. row 4 gives 121 and row 33 gives
                ' 150.
                countryCD = loopvalue + 117
                OpenCon()
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)VALUES(" & gNumber & "," & gProvCD & "," & gcaptureCD & "," & countryCD & "," & gYear & "," & QuantAttend & ")")
                CloseCon()
            End If

            If Quantqual <> 0 Then
                ' Column 5 adds 147 instead, e.g. row 4 gives 151 and row 33 gives 180.
                countryCD2 = loopvalue + 147
                OpenCon()
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)VALUES(" & gNumber & "," & gProvCD & "," & gcaptureCD & "," & countryCD2 & "," & gYear & "," & Quantqual & ")")
                CloseCon()
            End If

            loopvalue = loopvalue + 1

        Loop


    End Sub
    Private Sub GetAnnexure()

        ' Both data columns are emptied over rows 4 to 33 first, so values whose records no longer
        ' exist do not stay on screen.
        grid.ClearRange(2, 4, 2, 33, True)
        grid.ClearRange(5, 4, 5, 33, True)

        Dim SQLCommand As String
        Dim gridRow As Integer

        'set the recordset source 
        Dim rs As New ADODB.Recordset

        Dim countryCD As Integer

        SQLCommand = "SELECT * from tbl_AnnexureA Where NatEMIS = " & gNumber & " and CaptureCD = " & gcaptureCD & " and CountryCD > 120  and CountryCD < 181 and DataYear =" & gYear & _
        "and ProvinceCD =" & gProvCD

        OpenCon()

        'open the recordset
        rs.Open(SQLCommand, cn)

        While Not rs.EOF

            'gets the country code from the recordset
            countryCD = CInt(rs.Fields("CountryCD").Value.ToString)

            ' This reverses SaveAnnexure's mapping, e.g. code 125 goes to column 2, row 8, and
            ' code 160 goes to column 5, row 13.
            If countryCD > 120 AndAlso countryCD < 151 Then

                gridRow = CInt(rs.Fields("CountryCD").Value.ToString) - 117

                ' Zero quantities are left as blank cells.
                If rs.Fields("Quantity").Value.ToString = "0" Then GoTo NextRecord

                'this part of the code places the values into the grid if the gridcd is in the 121 to 150 country range
                grid.SetText(2, gridRow, rs.Fields("Quantity").Value.ToString)


            ElseIf countryCD > 150 AndAlso countryCD < 181 Then

                gridRow = CInt(rs.Fields("CountryCD").Value.ToString) - 147

                If rs.Fields("Quantity").Value.ToString = "0" Then GoTo NextRecord

                'this part of the code places the values into the grid if the gridcd is in the 151 to 180 country range
                grid.SetText(5, gridRow, rs.Fields("Quantity").Value.ToString)

            End If

NextRecord:
            rs.MoveNext()
        End While

        rs.Close()
        CloseCon()


    End Sub

    Private Sub frmAnnexure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The grid is filled from the database as soon as the form opens.
        GetAnnexure()

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmAnnexure4.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub grid_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles grid.EditChange
        ' Any edit marks the sheet as unsaved, which enables Save and makes the navigation buttons
        ' check before leaving.
        cmdSave.BackColor = Color.Yellow
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        With grid
            .PrintHeader = "TVET College " & g_CentreName & ": " & gNumber.ToString
            .PrintMarginTop = 530
            .PrintMarginLeft = 490
            .PrintSheet()
        End With
    End Sub
End Class
