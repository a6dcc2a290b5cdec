' Shows a four-row quantity grid and saves its nonzero column-2 cells to tbl_AnnexureA with
' country codes 181 to 184. Each row is keyed by the global number, capture code and year; inserts
' and the grid load also use the province code. Any grid edit turns the save button yellow, and
' saving works only while it is yellow. Saving deletes this key's rows above code 180, inserts the
' current values, then reloads the grid and the total. The Previous and Main Menu buttons call
' CheckSaveButton before showing another form and disposing this one.
Imports System.Drawing.Color
Public Class frmAnnexure4

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click

        If CheckSaveButton(cmdSave, Me) = True Then

            frmAnnexure3.Show()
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

        ' Yellow marks unsaved edits, so a click with nothing changed rewrites nothing.
        If cmdSave.BackColor <> Color.Yellow Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        SaveAnnexure()
        GetAnnexure()

        Me.Cursor = Cursors.Default

        ' Restoring the default colour marks the grid as saved until the next edit.
        cmdSave.BackColor = Control.DefaultBackColor

    End Sub
    '********************************************************************************
    'Purpose: Saves The Annexure to the database    
    Private Sub SaveAnnexure()

        Dim curValue As String
        Dim iIntQty As Integer
        Dim iIntcountrycd As Integer
        Dim iDeleteSQL As String
        Dim iRow As Integer = 0

        OpenCon()

        ' Deleting every row above code 180 for this key first means a cell set to blank or zero
        ' leaves no row behind after the inserts.
        iDeleteSQL = "Delete * from tbl_AnnexureA where NatEmis = " & gNumber & " and CaptureCD = " & gcaptureCD & " and DataYear = " & gYear & " and CountryCD > 180"

        cn.Execute(iDeleteSQL)

        curValue = ""
        iIntQty = 0
        iIntcountrycd = 0

        'do grid for 1st column
        'column zim soverign
        For iRow = 4 To 7

            grid.Row = iRow
            grid.Col = 2

            curValue = grid.Value.ToString()

            ' A blank or non-numeric cell fails TryParse, which sets iIntQty to zero, so the row
            ' is skipped instead of reusing the previous row's value.
            Integer.TryParse(curValue, iIntQty)

            If iIntQty <> 0 Then

                ' Grid rows 4 to 7 map to codes 181 to 184, so row 5 becomes 182; GetAnnexure
                ' subtracts 177 to reverse this.
                iIntcountrycd = iRow + 177

                OpenCon()

                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)" & _
                "VALUES(" & gNumber & "," & gProvCD & "," & gcaptureCD & "," & iIntcountrycd & "," & gYear & "," & iIntQty & ")")

                CloseCon()
            End If

        Next

    End Sub
    '********************************************************************************
    'Purpose: Gets All Annexure data from the Database

    Private Sub GetAnnexure()
        ' Clears column 2 rows 4 to 7 and column 5 rows 4 to 33, so values from an earlier load
        ' don't remain where no record is returned.
        grid.ClearRange(2, 4, 2, 7, True)
        grid.ClearRange(5, 4, 5, 33, True)

        Dim rec As New ADODB.Recordset
        Dim recTotals As New ADODB.Recordset
        Dim strSQL As String
        Dim iRow As Integer
        Dim strTotal As String

        strSQL = "SELECT * from tbl_AnnexureA Where NatEMIS = " & gNumber & " and CaptureCD = " & gcaptureCD & " and CountryCD > 180 and DataYear =" & gYear & " and ProvinceCD =" & gProvCD & ""
        ' The total has no CountryCD or province filter, so it sums every quantity stored for this
        ' key, not only the four rows shown.
        strTotal = "Select sum(Quantity) from tbl_AnnexureA where NatEMIS = " & gNumber & " and CaptureCD = " & gcaptureCD & " and DataYear = " & gYear & ""

        OpenCon()

        rec.Open(strSQL, cn)

        While rec.EOF = False

            Select Case CInt((rec.Fields("CountryCD").Value).ToString)
                Case 181, 182, 183, 184

                    iRow = CInt(rec.Fields("CountryCD").Value.ToString) - 177

                    ' A quantity of zero leaves the cell blank.
                    If rec.Fields("Quantity").Value.ToString = "0" Then
                    Else
                        grid.SetText(2, iRow, rec.Fields("Quantity").Value.ToString)

                    End If

            End Select

            rec.MoveNext()

        End While
        rec.Close()
        CloseCon()

        OpenCon()
        recTotals.Open(strTotal, cn)

        While recTotals.EOF = False

            ' Expr1000 is the name the database engine gives the unaliased sum. The aggregate
            ' returns one record, so the loop stops after it.
            grid.SetText(5, 7, recTotals.Fields("Expr1000").Value.ToString)
            Exit While
        End While
        recTotals.Close()
        CloseCon()
    End Sub

    Private Sub frmAnnexure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetAnnexure()

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub grid_EditChange(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles grid.EditChange
        ' Any edit marks the grid unsaved, which lets cmdSave_Click run.
        cmdSave.BackColor = Yellow

    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click

        grid.PrintHeader = "TVET College " & g_CentreName & ": " & gNumber.ToString
        grid.PrintMarginTop = 530
        grid.PrintMarginLeft = 490
        grid.PrintSheet()

    End Sub


End Class
