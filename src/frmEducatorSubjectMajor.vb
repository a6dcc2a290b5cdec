' Edits one educator's qualification types for the current survey year in a spreadsheet grid.
' Loading maps each stored qualification code below 30 to a fixed grid row, ticks that row with
' "1" in column 3, highlights its column 2 and shows the qualification category in cell (3,3). A
' click on the grid turns the save button yellow, and saving rewrites the stored codes from the
' ticked rows and resets the button's colour. The list and next buttons first pass the save button
' to CheckSaveButton. The educator id must be set through EducatorId or Edid before the form
' loads, because loading queries by it.
Option Strict Off
Option Explicit On

Imports ADODB

Public Class frmEducatorSubjectMajor
    Private m_EMISNumber As Double
    ''' <summary>
    ''' Holds the id of the educator being edited. Either EducatorId or Edid sets it, and it is used
    ''' in every query, the insert, the update, the log entry and the hand-off to the next form.
    ''' </summary>
    Private Vedid As String 'educator dd string
    Private rs As ADODB.Recordset

    WriteOnly Property EducatorId() As String
        Set(ByVal value As String)
            Vedid = value
        End Set
    End Property
    WriteOnly Property EmisNumber() As Double
        Set(ByVal value As Double)
            m_EMISNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Sets the same field as EducatorId, so either property can be used before the form is shown.
    ''' </summary>
    WriteOnly Property Edid() As String
        Set(ByVal value As String)
            Vedid = value
        End Set
    End Property
    Private Sub cmdEducatorList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEducatorList.Click
        ' Leaves only when CheckSaveButton returns True for this save button and form. The
        ' connection is reopened before the educator list is refreshed.
        If CheckSaveButton(cmdSave, Me) Then

            OpenCon()
            frmSelectEducator.GetEducators()
            Me.Dispose()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        If CheckSaveButton(cmdSave, Me) Then

            ' The id is handed over before Show, so the next form already has it when it opens.
            frmEducatorQualification.EducatorId = Vedid
            Me.Dispose()
            frmEducatorQualification.Show()

        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintPage.Click
        Dim myPageSetup As New Printing.PrintDocument
        Dim myPrintD1 As System.Windows.Forms.PrintDialog
        Dim dlResult As System.Windows.Forms.DialogResult
        Try
            myPrintD1 = New System.Windows.Forms.PrintDialog
            myPrintD1.Document = myPageSetup
            ' Printing happens only on OK, and Printgrid then prints through the grid's own
            ' PrintSheet.
            If (myPrintD1.ShowDialog() = DialogResult.OK) Then
                Printgrid()
            End If

            If dlResult = DialogResult.Cancel Then Exit Sub
        Catch ex As Exception
            Call ErrorMessage("frmEducatorSubjectmajor", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from the database by ticking the rows of the educator's stored codes for
    ''' gYear and setting the category cell. Any error is shown in a message box and ends the load.
    ''' </summary>
    Private Sub GetEducatorqualifications()

        Dim lRow As Short
        Dim gridRow As Short
        Dim rsname As ADODB.Recordset
        Dim v As Object

        Try
            lRow = 0
            rs = New ADODB.Recordset
            rsname = New ADODB.Recordset
            With rs
                .Open("select * from tbl_Educator_qualificationtypes where IDnumber = '" & Replace(Vedid, "'", "''") & "' and datayear = " & gYear, cn)
                Do Until .EOF = True
                    v = .Fields("qualificationCD").Value

                    ' Codes fall into four bands, each shifted one row further down than the band
                    ' before, which leaves rows 9, 23 and 28 free between bands. For example, code
                    ' 2 goes to row 8, code 3 to row 10, code 19 to row 27, code 20 to row 29 and
                    ' code 29 to row 38, the last row the save loop reads.
                    If v = 1 OrElse v = 2 Then
                        gridRow = .Fields("qualificationCD").Value + 6
                    Else
                        If v >= 3 AndAlso v <= 15 Then
                            gridRow = .Fields("qualificationCD").Value + 7
                        Else
                            If v >= 16 AndAlso v <= 19 Then
                                gridRow = .Fields("qualificationCD").Value + 8
                            Else
                                If v >= 20 AndAlso v <= 29 Then
                                    gridRow = .Fields("qualificationCD").Value + 9
                                Else
                                    ' Codes 30 and above are the qualifications page's and have no row here.
                                    .MoveNext()
                                    Continue Do
                                End If
                            End If
                        End If
                    End If
                    
                    ' Through lRow, the category from the first record is written only once. The
                    ' educator information value replaces it below when that record exists.
                    If lRow = 0 Then

                        gridQual.SetText(3, 3, .Fields("QulificationCategory").Value)
                        lRow = lRow + 1
                    End If
                    gridQual.SetText(3, gridRow, "1")

                    ' The cell is selected through Col and Row before BackColor is set, so only
                    ' column 2 of the ticked row turns yellow.
                    gridQual.Col = 2
                    gridQual.Row = gridRow
                    gridQual.BackColor = System.Drawing.Color.Yellow

                    .MoveNext()
                Loop

                .Close()
            End With

            With rsname

                ' The educator information table is read without a year filter, and its category
                ' overrides the one taken from the qualification rows.
                .Open("Select * from tbl_educator_information where IDNumber ='" & Replace(Vedid, "'", "''") & "'", cn)
                If Not .EOF Then gridQual.SetText(3, 3, .Fields("qualificationCategory").Value)

                .Close()
            End With

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the saved qualification types with the rows ticked "1" and updates the category. It
    ''' reports its own errors, so callers never see an exception; True when the save was done.
    ''' </summary>
    Private Function SaveEducatorQualifications() As Boolean
        'Delete all the Qualifications in qualificationtype table

        Dim RowCounter As Short
        Dim temp As Object
        Dim lQDCD As Short
        Try
            temp = Nothing
            ' Cell (3,3) holds the category. When GetText leaves temp as Nothing, the range check
            ' is skipped. Otherwise a value such as 9 or 15 stops the save, and the function
            ' returns False before anything is deleted.
            gridQual.GetText(3, 3, temp)

            If Not temp Is Nothing Then
                If temp < 10 Or temp > 14 Then
                    MsgBox("Please Insert a value for qualification category from a range of 10 to 14 to continue")
                    gridQual.SetText(9, 38, "")
                    Exit Function
                End If
            End If
            ' Only codes below 30 for this educator and year are deleted, so codes of 30 and above
            ' survive. The ticked rows are then inserted back.
            cn.Execute("Delete from  tbl_Educator_qualificationtypes where IDnumber = '" & Replace(Vedid, "'", "''") & "' and qualificationCD < 30 and datayear = " & gYear)
            ' Rows 7 to 38 span every row the load can tick. A row is saved when column 3 holds
            ' exactly "1", and its code comes from column 1 through Val, so a cell holding "12"
            ' stores 12.
            For RowCounter = 7 To 38
                temp = Nothing
                gridQual.GetText(3, RowCounter, temp)
                If temp <> "" Then
                    If temp = "1" Then
                        temp = Nothing
                        gridQual.GetText(1, RowCounter, temp)
                        If Not temp Is Nothing Then
                            lQDCD = Val(temp)
                        End If


                        ' Single quotes in the id are doubled, as in the other queries, and
                        ' NatEMIS comes from gEmisnumber.
                        cn.Execute("insert into tbl_Educator_qualificationtypes(NatEMIS,datayear,IDNumber,qualificationCD)VALUES(" & gEmisnumber & "," & gYear & ",'" & Replace(Vedid, "'", "''") & "'," & lQDCD & ")")

                    End If
                End If
            Next RowCounter

            temp = Nothing
            gridQual.GetText(3, 3, temp)
            If Not temp Is Nothing Then
                ' The category is updated through a parameterised command, with CDbl turning the
                ' cell value into the double the parameter expects. The id parameter's size is at
                ' least 1, so an empty id still gives a valid length.
                Dim cmdUpdate As New ADODB.Command
                cmdUpdate.ActiveConnection = cn
                cmdUpdate.CommandText = "update tbl_educator_information set qualificationCategory = ? where IDnumber = ?"
                cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("qualificationCategory", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(temp)))
                cmdUpdate.Parameters.Append(cmdUpdate.CreateParameter("IDnumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(Vedid)), Vedid))
                cmdUpdate.Execute()
            End If
            ' Resets the yellow mark that a grid click sets.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveEducatorQualifications = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "FormEducatorSubjectMajor", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Function

    Private Sub cmdSAVE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try
            ' The save handles its own errors and early exit, so this log line is written only when
            ' the save was done.
            If SaveEducatorQualifications() Then SaveLogData(g_user, g_usercode, "Educator Qualifications: " & Vedid, gEmisnumber, Now)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    Private Sub frmEducatorSubjectMajor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey [EDUCATOR INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        ' The connection is opened before the grid is filled, because GetEducatorqualifications
        ' queries through cn.
        OpenCon()
        With gridQual
            ' Rows 1 and 2 hold the EMIS number and a heading. They stay hidden on screen and are
            ' shown only while Printgrid prints.
            .SetText(1, 1, "EMIS NUMBER: " & gEmisnumber & "")
            .Row = 1
            .RowHidden = True
            .SetText(1, 2, "Educator Details")
            .Row = 2
            .RowHidden = True
            .Height = 580
        End With
        Call GetEducatorqualifications()
    End Sub

    Private Sub frmEducatorSubjectMajor_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes the connection that the load opened.
        CloseCon()
    End Sub
    ''' <summary>
    ''' Unhides the two heading rows so they appear on the printout, then hides them again after
    ''' PrintSheet.
    ''' </summary>
    Sub Printgrid()
        Try
            gridQual.Row = 1

            gridQual.RowHidden = False

            gridQual.Row = 2
            gridQual.RowHidden = False

            gridQual.PrintSheet()

            gridQual.Row = 1
            gridQual.RowHidden = True
            gridQual.Row = 2

            gridQual.RowHidden = True

        Catch ex As Exception
            Call ErrorMessage("frmEducatorSubjectmajor", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub

    Private Sub gridQual_MouseDownEvent(ByVal sender As System.Object, ByVal e As AxFPSpread._DSpreadEvents_MouseDownEvent) Handles gridQual.MouseDownEvent
        ' Any mouse press on the grid marks unsaved changes by colouring the save button yellow,
        ' and only a completed save clears that colour.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub
   
End Class
