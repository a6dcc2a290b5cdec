Imports ADODB

Public Class frmAnnexure

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click

    End Sub

    Private Sub cmdMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainMenu.Click

        'Check if text boxes and grids have been saved before exiting
        If CheckSaveButton(cmdSave, Me) = False Then Exit Sub

        'Show the main menu form and hide the present form
        frmSelectSchool.Show()
        ' The form is disposed rather than hidden, so opening it again creates a new instance
        ' whose Load reads the counts from the database again.
        Me.Dispose()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        'Check if text boxes and grids have been saved before exiting
        If CheckSaveButton(cmdSave, Me) = False Then Exit Sub

        'Hide the present form and show the next form (Annexure A page 2)
        frmAnnexure2.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        'Do not access database if the save button is clicked accidentally (in other words, it doesn't need to be saved)
        If Me.cmdSave.BackColor <> Color.Yellow Then Exit Sub
        ' The yellow back colour is the only record of unsaved edits. EditChange sets it and a
        ' finished save resets it, so a click with no edits does no database work.
        Me.Cursor = Cursors.WaitCursor

        'Save data on Annexure A
        SaveAnnexure()
        'Reload the data that has just been saved so any new validation rules can be applied immediately
        GetAnnexure()

        Me.Cursor = Cursors.Default
        'Disable save button again
        Me.cmdSave.BackColor = Control.DefaultBackColor
    End Sub

    Private Sub SaveAnnexure()

        Dim lValue As String
        Dim lvalue2 As String
        Dim lInt As Integer
        Dim lInt2 As Integer
        Dim lIntValue As Integer
        Dim lintValue2 As Integer
        Dim sSQL As String
        Dim i As Integer

        'Delete previously saved data on the form before resaving it
        i = 0
        OpenCon()
        ' Every code below 61 is deleted first because only non-zero cells are written back, so a
        ' cell cleared to blank or zero loses its old row this way.
        sSQL = "Delete * from tbl_AnnexureA where NatEmis = " & gNumber & " and CaptureCD = " & gcaptureCD & " and DataYear = " & gYear & " and CountryCD < 61"
        cn.Execute(sSQL)
        CloseCon()

        'Initialize variables
        lValue = ""
        lvalue2 = ""
        lInt = 0
        lInt2 = 0
        lIntValue = 0
        lintValue2 = 0

        'loops through top rows on the form
        For i = 4 To 33
            'set spread coordinate for the top set of data
            grid.Row = i
            grid.Col = 2
            ' A blank or non-numeric cell fails TryParse, which sets the value to 0, so that cell
            ' is never inserted.
            lValue = grid.Value.ToString
            'set integer variable to the grid value
            Integer.TryParse(lValue, lIntValue)

            'set spread coordinate for the top set of data
            grid.Col = 5
            lvalue2 = grid.Value.ToString
            'set integer variable to the grid value
            Integer.TryParse(lvalue2, lintValue2)

            'if the value of the integer variable is 0 do not save the value to the database
            If lIntValue <> 0 Then
                'set a CountryCode (the original 30 EFA countries) 
                lInt = i - 3
                'open the database connection
                OpenCon()
                'insert the data entered on the screen into the sql database
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)VALUES(" & gNumber & "," & gProvCD & "," & gcaptureCD & "," & lInt & "," & gYear & "," & lIntValue & ")")
                CloseCon()
            End If

            If lintValue2 <> 0 Then
                ' Rows 4-33 of column 5 become codes 31-60. Row 4 gives 4 + 27 = 31 and row 33
                ' gives 60. Column 2 uses i - 3, so row 4 is code 1.
                lInt2 = i + 27
                'open the database connection
                OpenCon()
                'insert the data entered on the screen into the sql database
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)VALUES(" & gNumber & "," & gProvCD & "," & gcaptureCD & "," & lInt2 & "," & gYear & "," & lintValue2 & ")")
                CloseCon()
            End If
        Next
    End Sub

    Private Sub GetAnnexure()

        Dim oRs As Recordset                                                    'retrieve data from database
        Dim sSQL As String                                                      'String to hold SQL sentence
        Dim lIntIndex As Integer

        'Clear range: Col1, Row1, Col2, Row2)
        grid.ClearRange(2, 4, 2, 33, True)
        ' Both entry columns, rows 4-33, are emptied before reading, so a code with no saved row
        ' shows blank instead of keeping the last value on screen.
        grid.ClearRange(5, 4, 5, 33, True)
        oRs = New ADODB.Recordset
        'part of the SQL sentence giving criteria to pull the right information
        sSQL = "SELECT * from tbl_AnnexureA Where NatEMIS = " & gNumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " and CountryCD < 61 and ProvinceCD =" & gProvCD
        OpenCon()
        'open database and recordset
        oRs.Open(sSQL, cn)
        While Not oRs.EOF = True
            'EFA Intaleek count from database
            Dim lInt As Integer
            lInt = CInt(oRs.Fields("CountryCD").Value.ToString)

            ' Codes outside 1-60 are skipped so they never reach rows outside the entry range.
            ' Codes 1-30 go to column 2 at row code + 3, and codes 31-60 go to column 5 at row
            ' code - 27. For example, code 45 lands on row 18.
            If lInt >= 1 AndAlso lInt <= 30 Then
                'change integer variable to row number (EFA countries stor in rows 4-33)
                lIntIndex = CInt(oRs.Fields("CountryCD").Value.ToString) + 3
                'if quantity = "0" then the value in the database is NULL and should not be displayed (disregarded) 
                If oRs.Fields("Quantity").Value.ToString <> "0" Then
                    'Set spread values from database
                    grid.SetText(2, lIntIndex, oRs.Fields("Quantity").Value.ToString)
                End If
            ElseIf lInt >= 31 AndAlso lInt <= 60 Then
                'repeat for the rest if the countries (not the original 30)
                lIntIndex = CInt(oRs.Fields("CountryCD").Value.ToString) - 27
                If oRs.Fields("Quantity").Value.ToString <> "0" Then
                    grid.SetText(5, lIntIndex, oRs.Fields("Quantity").Value.ToString)
                End If
            End If
            'move on to the next record in the database
            oRs.MoveNext()
        End While

        'close the database and recordset
        oRs.Close()
        CloseCon()

    End Sub

    Private Sub frmAnnexure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load data to screen
        GetAnnexure()
    End Sub
    Private Sub grid_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles grid.EditChange
        'Data was changed so enable save button
        cmdSave.BackColor = Color.Yellow
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        grid.PrintHeader = "TVET College " & g_CentreName & ": " & gNumber.ToString
        grid.PrintMarginTop = 530
        grid.PrintMarginLeft = 490
        grid.PrintSheet()
    End Sub

End Class
