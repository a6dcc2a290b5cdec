' Shows and edits quantities stored in tbl_AnnexureA under CountryCD codes 61 to 120 for the
' current gNumber, capture code and year. They sit on grid rows 4 to 33, with codes 61–90 in
' column 2 and codes 91–120 in column 5. Loading the form fills the grid from the table, and any
' edit in the grid turns the save button yellow. Saving replaces the stored rows for that code
' range with the grid's non-zero values and then reloads the grid. Each navigation button calls
' CheckSaveButton before it opens another form and disposes this one.
Option Explicit On

Imports System.Drawing.Color

Public Class frmAnnexure2

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        ' When CheckSaveButton returns False, the form stays open and no other form is shown.
        If CheckSaveButton(cmdSave, Me) = True Then
            frmAnnexure.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainMenu.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmSelectSchool.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            frmAnnexure3.Show()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Yellow marks unsaved grid edits, set in grid_EditChange, so with no pending edits there
        ' is nothing to write.
        If cmdSave.BackColor <> Yellow Then
            Exit Sub
        End If

        ' Saving and then reloading makes the grid show what was actually stored, so cells holding
        ' zero or non-numeric text come back blank.
        Cursor = Cursors.WaitCursor

        ' Save data 
        SaveAnnexure()

        ' Population of data on screen
        GetAnnexure()

        Cursor = Cursors.Default
        ' Restoring the default colour marks the grid as saved until the next edit.
        cmdSave.BackColor = Control.DefaultBackColor
    End Sub

    Private Sub SaveAnnexure()
        Dim lngRow As Integer
        Dim strValue As String
        Dim strValue2 As String
        Dim strSql As String
        Dim lngCountryCD As Integer
        Dim lngCountryCD2 As Integer
        Dim lngQuantity As Integer
        Dim lngQuantity2 As Integer


        ' Old rows for the whole 61–120 range are deleted first, so cells cleared in the grid
        ' leave no rows behind; every non-zero cell is then inserted again.
        OpenCon()
        'Delete existing data
        strSql = _
            "Delete * from tbl_AnnexureA where NatEmis = " & CStr(gNumber) & " and CaptureCD = " & CInt(gcaptureCD) & " and DataYear = " & CInt(gYear) & " and CountryCD > 60 " & " and CountryCD < 121"
        cn.Execute(strSql)
        CloseCon()

        strValue = ""
        strValue2 = ""
        lngCountryCD = 0
        lngCountryCD2 = 0
        lngQuantity = 0
        lngQuantity2 = 0

        For lngRow = 4 To 33
            grid.Row = lngRow
            grid.Col = 2
            strValue = grid.Value.ToString
            ' TryParse sets the quantity to 0 when parsing fails, so a blank or non-numeric cell
            ' is skipped instead of reusing the previous row's value.
            Integer.TryParse(strValue, lngQuantity)
            grid.Col = 5
            strValue2 = grid.Value.ToString
            Integer.TryParse(strValue2, lngQuantity2)

            If lngQuantity <> 0 Then
                ' Row to code mapping: row 4 gives code 61 here and 91 for column 5, and row 33
                ' gives 90 and 120.
                lngCountryCD = lngRow + 57

                OpenCon()
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)" & _
                            "VALUES(" & gNumber & "," & CInt(gProvCD) & "," & CInt(gcaptureCD) & "," & lngCountryCD _
                            & "," & gYear & "," & lngQuantity & ")")
                CloseCon()
            End If

            If lngQuantity2 <> 0 Then
                lngCountryCD2 = lngRow + 87

                OpenCon()
                cn.Execute("Insert into tbl_AnnexureA(NatEmis,ProvinceCD,CaptureCD,CountryCD,DataYear,Quantity)" & _
                           "VALUES(" & gNumber & "," & CInt(gProvCD) & "," & CInt(gcaptureCD) & "," & lngCountryCD2 _
                           & "," & gYear & "," & lngQuantity2 & ")")
                CloseCon()
            End If

        Next lngRow

    End Sub
    Private Sub GetAnnexure()
        Dim intRow As Integer
        Dim strSql As String
        Dim lngCountryCD As Integer
        Dim rs As New ADODB.Recordset

        'Clear the grid
        grid.ClearRange(2, 4, 2, 33, True)
        grid.ClearRange(5, 4, 5, 33, True)

        strSql = "SELECT * from tbl_AnnexureA " & _
            "Where NatEMIS = " & CStr(gNumber) & " and CaptureCD = " & CInt(gcaptureCD) & " and CountryCD > 60" & _
             " and CountryCD < 121" & " and DataYear =" & CInt(gYear) & " and ProvinceCD =" & CInt(gProvCD)

        OpenCon()
        rs.Open(strSql, cn)

        Do While rs.EOF = False
            lngCountryCD = CInt((rs.Fields("CountryCD").Value).ToString)
            If lngCountryCD >= 61 And lngCountryCD <= 90 Then
                ' This reverses the save mapping, so code 61 goes to row 4 and code 90 to row 33;
                ' codes 91–120 below subtract 87 instead.
                intRow = CInt((rs.Fields("CountryCD").Value).ToString) - 57


                ' A stored zero is not written, so the cell stays blank after the clear above.
                If (rs.Fields("Quantity").Value).ToString = "0" Then
                Else
                    grid.SetText(2, intRow, (rs.Fields("Quantity").Value).ToString)
                End If
            ElseIf lngCountryCD >= 91 And lngCountryCD <= 120 Then
                intRow = CInt((rs.Fields("CountryCD").Value).ToString) - 87

                If (rs.Fields("Quantity").Value).ToString = "0" Then
                Else
                    grid.SetText(5, intRow, (rs.Fields("Quantity").Value).ToString)
                End If
            End If

            rs.MoveNext()
        Loop
        rs.Close()

        CloseCon()

    End Sub

    Private Sub frmAnnexure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Pressing Enter triggers cmdNext and moves to the next annexure page.
        Me.AcceptButton = cmdNext

        GetAnnexure()

    End Sub

    Private Sub grid_EditChange(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_EditChangeEvent) Handles grid.EditChange
        ' Any edit flags unsaved changes, which cmdSave_Click requires and which the navigation
        ' buttons pass to CheckSaveButton.
        cmdSave.BackColor = Yellow
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        'Print the Grid Contents
        grid.PrintHeader = "TVET College " & g_CentreName & ": " & gNumber.ToString
        grid.PrintMarginTop = 530
        grid.PrintMarginLeft = 490
        grid.PrintSheet()
    End Sub

End Class
