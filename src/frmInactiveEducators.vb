' Lists the educators marked inactive (ActiveStatus False) for the current school's EMIS number in
' a spreadsheet grid, where the user can tick rows to reactivate them or delete them for good.
' GetEducators fills the grid from tbl_Educator_information and stores the number of real rows in
' recordCount. The Restore and Delete handlers use that count to check that something is ticked,
' then scan all 100 grid rows, act on the ticked ones and call GetEducators again to reload.
' Column 4 holds the restore tick and column 5 the delete tick, and the ButtonClicked handler
' stops both being set on one row.
Imports ADODB

Public Class frmInactiveEducators
    ''' <summary>
    ''' Recordset reused by every GetEducators reload; it is closed once the grid is filled.
    ''' </summary>
    Dim rs As Recordset
    ''' <summary>
    ''' ID number read from column 2 of the row being restored, deleted or checked before printing;
    ''' it is shared by several handlers and reset to Nothing before each GetText.
    ''' </summary>
    Dim vIDNumber

    ''' <summary>
    ''' Number of data rows from the last GetEducators call; the tick checks in Restore and Delete
    ''' look only at rows 1 to this count.
    ''' </summary>
    Dim recordCount As Short


    Private Sub frmInactiveEducators_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenCon()
        ' Centres the form in the primary screen's working area.
        Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2

        ' The caption shows the survey year, the school's EMIS number and the capture ID taken
        ' from the shared globals.
        Me.Text = gYear.ToString & " LANMERO Annual Survey[EDUCATOR LIST] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        OpenCon()
        GetEducators()

    End Sub

    ''' <summary>
    ''' Releases the shared connection when the form closes.
    ''' </summary>
    Private Sub frmInactiveEducators_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseCon()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database. The buttons start disabled and are enabled only when at
    ''' least one inactive educator is read, so an empty result leaves Restore and Delete unusable.
    ''' </summary>
    Public Sub GetEducators()
        cmdRestore.Enabled = False
        cmdDelete.Enabled = False
        Try
            ' Clears columns 1 to 5 of rows 1 to 100, which removes stale values and ticks from
            ' the previous load; the grid is treated as holding at most 100 educators.
            gridEducator.ClearRange(1, 1, 5, 100, True)
            Dim vGridRow As Short = 1
            rs = New Recordset
            ' gEmisnumber is joined unquoted, so NatEMIS is compared as a number.
            rs.Open("Select IDNumber,Initials,Surname,PersalNo,ActiveStatus from tbl_Educator_information where ActiveStatus=False and NatEMIS =" & gEmisnumber, cn, CursorTypeEnum.adOpenStatic)

            Do While Not rs.EOF
                cmdRestore.Enabled = True
                cmdDelete.Enabled = True
                recordCount = vGridRow
                gridEducator.SetText(1, vGridRow, rs.Fields("initials").Value & "  " & rs.Fields("surname").Value)
                gridEducator.SetText(2, vGridRow, rs.Fields("IDNumber").Value)
                gridEducator.SetText(3, vGridRow, rs.Fields("PersalNo").Value)
                ' Column 4 receives the ActiveStatus value, False for every row here, and then
                ' serves as the restore tick; Restore treats only a value of 1 as ticked.
                gridEducator.SetText(4, vGridRow, rs.Fields("ActiveStatus").Value)
                gridEducator.Row = vGridRow

                gridEducator.RowHidden = False

                rs.MoveNext()
                vGridRow += 1
            Loop


            rs.Close()
            ' Example: with three educators, rows 1 to 3 are filled, vGridRow ends at 4,
            ' recordCount becomes 3, and rows 4 to 100 are hidden below.
            recordCount = vGridRow - 1
            For i As Integer = vGridRow To 100
                gridEducator.Row = i
                gridEducator.RowHidden = True
            Next
        Catch ex As Exception
            ' Any failure while loading is reported through ErrorMessage rather than raised to the
            ' caller.
            ErrorMessage("frmSelectSchool", Err.Description, "Load Schools Routine", Err.Number)
        End Try

    End Sub
    ''' <summary>
    ''' Reactivates each ticked educator. A first pass over the loaded rows rejects the click when
    ''' nothing is ticked; after confirmation, each ticked row is updated by its ID number.
    ''' </summary>
    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        Dim vConfirm As Object = Nothing, anyTicked As Boolean = False
        For i As Integer = 1 To recordCount
            vConfirm = Nothing
            gridEducator.GetText(4, i, vConfirm)
            If String.Compare(vConfirm.ToString(), "1") = 0 Then
                anyTicked = True
                Exit For
            End If
        Next

        If anyTicked = False Then
            MsgBox("Sorry! No record(s) have been selected for restoration." & vbLf _
                 & "Select the record(s) you would like to restore.")
            Exit Sub
        End If

        Try
            Dim restoreConfirm As Object = Nothing, valrestoreCount As Short = Nothing
            If UserQuestion("This action will restore the selected Educators. Are you sure you want to continue?") = False Then
                Exit Sub
            End If
            ' Scans all 100 rows, not just recordCount; hidden rows were cleared by GetEducators,
            ' so their column 4 is empty and they are skipped.
            For vRecCount As Short = 1 To 100
                restoreConfirm = Nothing
                gridEducator.GetText(4, vRecCount, restoreConfirm)
                If restoreConfirm <> "" Then
                    restoreConfirm = Nothing
                    gridEducator.GetText(1, 1, restoreConfirm)
                    vIDNumber = Nothing
                    gridEducator.GetText(2, vRecCount, vIDNumber)
                    ' Before any row has been restored, a selected row with no ID number ends the
                    ' whole routine with a message; after one restore, such rows are passed over
                    ' silently.
                    If valrestoreCount = 0 AndAlso vIDNumber = "" Then MsgBox("There are no records to restore or there are empty records selected for restore.") : valrestoreCount += 1 : Exit Sub
                    If vIDNumber <> "" Then
                        ' This test uses the value read from column 1 of row 1, the first listed
                        ' educator's name, not the current row.
                        If restoreConfirm <> "" Then
                            restoreConfirm = Nothing
                            gridEducator.GetText(4, vRecCount, restoreConfirm)
                            If restoreConfirm <> "" Then
                                If restoreConfirm = 1 Then
                                    Dim updateCommand As New ADODB.Command
                                    updateCommand.ActiveConnection = cn
                                    updateCommand.CommandText = "Update tbl_Educator_information set ActiveStatus = True where IDNumber = ?"
                                    ' The ID number is bound to the ? placeholder as a parameter
                                    ' instead of being joined into the SQL text.
                                    updateCommand.Parameters.Append(updateCommand.CreateParameter("IDNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, CStr(vIDNumber)))
                                    updateCommand.Execute()
                                    valrestoreCount += 1
                                    ' Clearing the tick keeps the row from being processed again
                                    ' before the reload.
                                    gridEducator.SetText(4, vRecCount, 0)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            GetEducators()
            ' Also asks frmSelectEducator to reload its list, so both forms reflect the change.
            frmSelectEducator.GetEducators()
        Catch ex As Exception
            ErrorMessage("frmInactiveEducators", Err.Description, "Restore Routine", Err.Number)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes ticked educators from three tables, with two confirmations before anything is
    ''' removed.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim valdeleteCount As Short
        Dim vConfirm As Object = Nothing, anyTicked As Boolean = False
        For i As Integer = 1 To recordCount
            vConfirm = Nothing
            gridEducator.GetText(5, i, vConfirm)
            If String.Compare(vConfirm.ToString(), "1") = 0 Then
                anyTicked = True
                Exit For
            End If
        Next

        If anyTicked = False Then
            MsgBox("Sorry! No records have been selected for deletion." & vbLf _
                 & "Select the record(s) you would like to delete.")
            Exit Sub
        End If

        Try
            Dim deleteConfirm As Object = Nothing
            If UserQuestion("This action will delete all selected Educators. Are you sure you want to continue?") = False Then
                valdeleteCount = valdeleteCount + 1
                Exit Sub
            End If
            If UserQuestion("Are you sure you want to delete?") = False Then
                Exit Sub
            End If
            ' The same 100-row scan as Restore, using the delete tick in column 5.
            For vRecCount As Short = 1 To 100
                deleteConfirm = Nothing
                gridEducator.GetText(5, vRecCount, deleteConfirm)
                If deleteConfirm <> "" Then
                    deleteConfirm = Nothing
                    gridEducator.GetText(2, vRecCount, deleteConfirm)
                    vIDNumber = deleteConfirm
                    ' A ticked row with an empty ID shows the warning at most once, because
                    ' valdeleteCount counts it; unlike Restore, the loop carries on.
                    If vIDNumber <> "" Then
                    ElseIf valdeleteCount = 0 Then
                        MsgBox("Sorry! There are no records to delete or there are empty records selected for deleting.")
                        valdeleteCount += 1
                    End If
                    deleteConfirm = Nothing
                    gridEducator.GetText(5, vRecCount, deleteConfirm)
                    ' Only a tick value of 1 deletes; any other non-empty value passes through
                    ' untouched.
                    If deleteConfirm = 1 Then
                        deleteConfirm = Nothing
                        ' The same ID number keys the deletes in the educator, training and
                        ' qualification tables.
                        DeleteRec("tbl_Educator_information", 14, CStr(vIDNumber))
                        DeleteRec("tbl_Educator_Training", 13, CStr(vIDNumber))
                        DeleteRec("tbl_Educator_QualificationTypes", 13, CStr(vIDNumber))
                        valdeleteCount += 1
                        gridEducator.SetText(5, vRecCount, 0)

                    End If
                End If
            Next
            ' Reloads so the deleted rows disappear and recordCount is recomputed.
            GetEducators()
        Catch ex As Exception
            ErrorMessage("frmInactiveEducators", Err.Description, "Delete Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Prints only when row 1 has an ID number, which GetEducators fills whenever at least one
    ''' educator was loaded.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim result As DialogResult
        Try
            vIDNumber = Nothing
            gridEducator.GetText(2, 1, vIDNumber)
            If vIDNumber <> "" Then
                Dim pd As New System.Drawing.Printing.PrintDocument
                Dim myDialog As New PrintDialog()
                myDialog.Document = pd
                ' The dialog only confirms that the user wants to print; the output comes from the
                ' grid's own PrintSheet.
                If myDialog.ShowDialog = DialogResult.OK Then
                    gridEducator.PrintSheet()
                ElseIf result = DialogResult.Cancel Then
                    Exit Sub
                End If
            Else
                MsgBox("There are no records to print.")
            End If
        Catch ex As Exception
            ErrorMessage("frmInactiveEducators", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The help content is chosen by the FormSource key, here the same key as the select
        ' educator screen.
        Dim hForm As New ObviRel.frmHelp
        With hForm
            .FormSource = "SelectEducator"
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Keeps the restore and delete ticks exclusive on a row: when a click leaves both set, the
    ''' other one is cleared.
    ''' </summary>
    Private Sub gridEducator_ButtonClicked(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_ButtonClickedEvent) Handles gridEducator.ButtonClicked
        Dim deleteTempCellCheck As Object = Nothing, restoreTempCellCheck As Object = Nothing
        gridEducator.GetText(4, gridEducator.ActiveRow, restoreTempCellCheck)
        gridEducator.GetText(5, gridEducator.ActiveRow, deleteTempCellCheck)
        ' ActiveCol tells which box was clicked: 4 clears column 5 and 5 clears column 4, so the
        ' latest tick wins.
        Select Case gridEducator.ActiveCol
            Case 4
                If restoreTempCellCheck.ToString() = "1" Then
                    If deleteTempCellCheck.ToString() = "1" Then
                        gridEducator.SetText(gridEducator.ActiveCol + 1, gridEducator.ActiveRow, 0)
                    End If
                End If
            Case 5
                If deleteTempCellCheck.ToString() = "1" Then
                    If restoreTempCellCheck.ToString() = "1" Then
                        gridEducator.SetText(gridEducator.ActiveCol - 1, gridEducator.ActiveRow, 0)
                    End If
                End If
        End Select
    End Sub
End Class
