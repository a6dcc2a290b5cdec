' Shows which qualification codes an educator holds for the current survey year as ticks in a
' spreadsheet grid, and writes them back. On load the form opens the connection and reads the
' educator's rows from tbl_Educator_qualificationtypes, mapping codes 30–42 onto grid rows and
' ticking column 3. Save deletes the educator's codes above 29 for the year, then inserts one row
' per ticked grid row using the code held in column 1. Vedid is read at load, so it is set through
' EducatorId or Edid before the form is shown.
Option Strict Off
Option Explicit On
Imports ADODB

Public Class frmEducatorQualification

    Dim m_EMISNumber As Double
    Dim Vedid As String
    Dim rs As ADODB.Recordset

    Private Sub frmEducatorQualification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Text = gYear.ToString & " LANMERO Annual Survey " & "[EDUCATOR INFORMATION]" & " - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        ' Rows 1 and 2 carry the EMIS number and heading; they stay hidden on screen and are shown
        ' only while Printgrid prints.
        gridQual.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber & " ")
        gridQual.Row = 1
        gridQual.RowHidden = True
        gridQual.SetText(1, 2, "Educator Details")

        gridQual.Row = 2
        gridQual.RowHidden = True

        gridQual.Height = 258
        ' The connection must be open before the query below uses cn; FormClosed closes it again.
        Call OpenCon()
        Call GetEducatorqualifications()
        gridQual.SetActiveCell(3, 5)

    End Sub

    ''' <summary>
    ''' EducatorId and Edid both write the same field, Vedid.
    ''' </summary>
    Public WriteOnly Property EducatorId() As String
        Set(ByVal value As String)
            Vedid = value
        End Set
    End Property

    Public WriteOnly Property EmisNumber() As Double
        Set(ByVal value As Double)
            m_EMISNumber = value
        End Set
    End Property

    Public WriteOnly Property Edid() As String
        Set(ByVal value As String)
            Vedid = value
        End Set
    End Property

    Private Sub cmdEducatorList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEducatorList.Click
        If CheckSaveButton(cmdSave, Me) = True Then
            With frmSelectEducator
                Me.Dispose()
                Call OpenCon()
                .GetEducators()
            End With
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevious.Click
        If (CheckSaveButton(cmdSave, Me)) = True Then
            With frmEducatorSubjectMajor
                ' The educator id is handed to the previous page before this form is disposed, so
                ' that page opens on the same educator.
                .EducatorId = Vedid
                Me.Dispose()
                .Show()
            End With
        End If
    End Sub


    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Try
            Dim ps As New System.Drawing.Printing.PrintDocument
            Dim PrintDialog1 As New PrintDialog
            PrintDialog1.Document = ps
            Dim dr As DialogResult

            ' Printing happens only when the dialog returns OK.
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Call Printgrid()
            ElseIf dr = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            Call ErrorMessage("frmEducatorData", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub

    Private Sub GetEducatorqualifications()
        Dim qualificationCD As Object
        Dim qual As Short

        Try
            rs = New ADODB.Recordset
            ' Apostrophes in the id are doubled so the value stays inside the SQL string literal.
            rs.Open("select * from tbl_Educator_qualificationtypes " & "where IDnumber = '" & Replace(Vedid, "'", "''") & "' and datayear = " & gYear, cn)
            Do While Not rs.EOF
                qualificationCD = rs.Fields("qualificationCD").Value
                ' Codes map onto grid rows by offset: 30 gives row 5 and 34 gives row 9, while 35
                ' gives row 11 and 42 gives row 18. Row 10 has no code, and rows 5 to 18 are the
                ' range the save loop reads.
                If qualificationCD >= 30 AndAlso qualificationCD <= 34 Then
                    qual = rs.Fields("qualificationCD").Value - 25
                ElseIf qualificationCD >= 35 AndAlso qualificationCD <= 42 Then
                    qual = rs.Fields("qualificationCD").Value - 24
                Else
                    ' Codes below 30 are the subject majors page's and have no row here.
                    rs.MoveNext()
                    Continue Do
                End If
                ' Column 3 holds the "1" tick, and the label in column 2 is highlighted yellow.
                gridQual.SetText(3, qual, "1")

                With gridQual
                    .Col = 2
                    .Row = qual
                    .BackColor = Color.Yellow
                End With

                rs.MoveNext()

            Loop
            rs.Close()

        Catch ex As Exception
            Call MsgBox(Err.Description)
        End Try
    End Sub

    Private Function SaveEducatorQualifications() As Boolean
        Dim testnumber As Object
        Dim type As Short
        Dim qual As Short
        Try
            ' Delete-then-insert replaces the whole set of codes above 29 for this year, leaving
            ' lower codes in place.
            cn.Execute("Delete from  tbl_Educator_qualificationtypes where IDnumber = '" & Replace(Vedid, "'", "''") & "' and qualificationCD > 29 and datayear = " & gYear)
            For type = 5 To 18
                testnumber = Nothing
                ' GetText fills testnumber by reference, so it is reset to Nothing before each
                ' read to avoid carrying over the previous cell's value.
                gridQual.GetText(3, type, testnumber)
                If testnumber IsNot Nothing Then
                    If testnumber = "1" Then
                        testnumber = Nothing
                        gridQual.GetText(1, type, testnumber)
                        ' If column 1 is empty, qual keeps the code from the previous ticked row,
                        ' or 0 if no row has been read yet.
                        If testnumber <> "" Then
                            qual = Val(testnumber)
                        End If
                        cn.Execute("insert into tbl_Educator_qualificationtypes(NatEMIS,datayear,IDNumber,qualificationCD)" & "VALUES(" & gEmisnumber & "," & gYear & ",'" & Replace(Vedid, "'", "''") & "'," & qual & ")")
                    End If
                End If

            Next
            ' This is reached only if every insert succeeds; on an exception the function returns
            ' its default False.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveEducatorQualifications = True
        Catch ex As Exception
            Call ErrorMessage("frmEducatorQualification", Err.Description, "Save Data Routine", Err.Number)
        End Try
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The log entry is written only when the save reports success.
            If SaveEducatorQualifications() Then Call SaveLogData(g_user, g_usercode, "Educator Qualifications: " & Vedid, gEmisnumber, Now())
        Catch ex As Exception
            MsgBox(Err.Description)

        End Try
    End Sub

    Private Sub frmEducatorQualification_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call CloseCon()
    End Sub

    Public Sub Printgrid()

        Try
            ' The header rows are unhidden just for the printout. If PrintSheet throws, they stay
            ' visible.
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
            Call ErrorMessage("frmEducatorQualification", Err.Description, "Print Routine", Err.Number)
        End Try

    End Sub

    Private Sub gridQual_MouseDownEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_MouseDownEvent) Handles gridQual.MouseDownEvent
        ' Any mouse press on the grid marks the page as unsaved, even if no cell changes.
        cmdSave.BackColor = Color.Yellow
    End Sub
End Class
