' Lists the current school's active educators in a grid and serves as the hub for working on them.
' GetEducators fills grid columns 1 to 3 with name, ID number and Persal number for the school in
' gEmisnumber. The button handlers read the ID from column 2 of the grid's active row. They hand
' it, with gEmisnumber, to the data, specialisation or qualification form, or use it to change or
' deactivate that educator. All queries use the shared connection cn, opened by OpenCon and closed
' by CloseCon, so each database step reopens it after a handler has closed it.
Option Strict Off
Option Explicit On
Public Class frmSelectEducator
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Shared by GetEducators and testEducatorID, each of which replaces it with a new recordset
	''' and closes it once read.
	''' </summary>
	Private rs As ADODB.Recordset
	''' <summary>
	''' Declared as Object so gridEducator.GetText can fill them and, with Option Strict Off, they
	''' can be compared late-bound with strings or numbers.
	''' </summary>
	Dim vEducator As Object
	Dim vIDNumber As Object
	Dim GridTxt As Object

    Public Sub frmSelectEducator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The caption is built from the global year, school number and capture ID.
        Me.Text = gYear.ToString & " LANMERO Annual Survey [EDUCATOR LIST] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        OpenCon()

        GetEducators()

    End Sub

    Private Sub frmSelectEducator_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        CloseCon()

    End Sub

    ''' <summary>
    ''' Asks for an ID and chooses the data form's mode from testEducatorID. An ID already in
    ''' tbl_educator_information opens in Edit, so a second record with that ID is not started. The
    ''' lookup covers the whole table, not just this school.
    ''' </summary>
    Private Sub cmdAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        Dim sAddId As String

        Dim value As String

        sAddId = InputBox("Please enter the ID number of the Educator", "", "")

        ' InputBox gives an empty string when the user cancels, so Cancel lands here too.
        If sAddId = "" Then
            value = "You must enter an ID number to continue"
            Call UserMessage(value)
        ElseIf testEducatorID(sAddId) = False Then
            With frmEducatorData
                .EducatorId = sAddId
                .EmisNumber = gEmisnumber
                .FormMode = "New"
                frmEducatorData.Show()
            End With
        Else
            With frmEducatorData
                .EducatorId = sAddId
                .EmisNumber = gEmisnumber
                .FormMode = "Edit"
                frmEducatorData.Show()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Column 2 of the active row holds the ID number written by GetEducators.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim mrow As Short
        Dim value As String

        mrow = CShort(gridEducator.ActiveRow)
        vIDNumber = ""
        gridEducator.GetText(2, mrow, vIDNumber)

        If vIDNumber <> "" Then
            If vIDNumber.Length <> 0 Then
                ' The connection is closed before the edit form is shown. GetEducators,
                ' testEducatorID and cmdDelete call OpenCon again before their next query.
                CloseCon()
                With frmEducatorData
                    .EducatorId = CStr(vIDNumber)
                    .FormMode = "Edit"
                    .EmisNumber = gEmisnumber
                    .Show()
                End With
            Else
                value = "Please select an Educator to continue"
                Call UserMessage(value)
            End If
        Else
            value = "Please select an Educator to continue"
            Call UserMessage(value)
        End If
    End Sub

    Private Sub cmdSpecialisation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpecialisation.Click
        Dim mrow As Short
        Dim value As String

        mrow = CShort(gridEducator.ActiveRow)
        vIDNumber = ""
        gridEducator.GetText(2, mrow, vIDNumber)

        If vIDNumber <> "" Then
            ' Besides an empty cell, "0" is treated as no selection. cmdUpdateID sets vIDNumber to
            ' 0 after it finishes.
            If vIDNumber <> "0" Then
                CloseCon()
                With frmEducatorSubjectMajor
                    .EducatorId = CStr(vIDNumber)
                    .EmisNumber = gEmisnumber
                    .Show()
                End With
            Else
                value = "Please select an Educator to continue"
                Call UserMessage(value)
            End If
        Else
            value = "Please select an Educator to continue"
            Call UserMessage(value)
        End If

    End Sub

    Private Sub cmdQualifications_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQualifications.Click
        Dim mrow As Short
        Dim value As String

        mrow = CShort(gridEducator.ActiveRow)
        vIDNumber = ""
        gridEducator.GetText(2, mrow, vIDNumber)

        If vIDNumber <> "" Then
            If vIDNumber <> "0" Then
                CloseCon()
                With frmEducatorQualification
                    .EducatorId = CStr(vIDNumber)
                    .EmisNumber = gEmisnumber
                    .Show()
                End With
            Else
                value = "Please select an Educator to continue"
                Call UserMessage(value)
            End If
        Else
            value = "Please select an Educator to continue"
            Call UserMessage(value)
        End If

    End Sub

    ''' <summary>
    ''' Changes the selected educator's ID in place. The old ID is trimmed, a new one is asked for,
    ''' and an ID already in use is refused. The same old-to-new pair is then written to three
    ''' tables so the qualification and training rows stay linked. For example, a cell " 123 "
    ''' becomes "123", and every row in the three tables with Idnumber 123 is moved to the new
    ''' value.
    ''' </summary>
    Private Sub cmdUpdateID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateID.Click
        Dim mrow As Short
        Dim newID As String
        Dim value As String

        mrow = CShort(gridEducator.ActiveRow)
        newID = vbNullString
        GridTxt = vbNullString

        gridEducator.GetText(2, mrow, GridTxt)
        vIDNumber = Trim(GridTxt)

        If vIDNumber = "" Then
            value = "You must select an educator to continue."
            Call UserMessage(value)
            Exit Sub
        Else
            gridEducator.GetText(1, mrow, vEducator)
            ' Column 1 holds the display name, used in the prompt; the old ID goes in the title.
            newID = InputBox("Enter the correct ID number for " & vEducator, "Educator: " & vIDNumber)
            ' This call also opens cn, which the updates below rely on. An empty entry fails this
            ' lookup unless a row with an empty ID exists, and then reaches the message further
            ' down.
            If testEducatorID(newID) = True Then
                value = "This ID number already exists, please enter a different ID number to continue"
                Call UserMessage(value)
                Exit Sub
            Else
                If Not newID = "" Then
                    ' Values bind to the ? marks in order, so the first is the new ID and the
                    ' second the old one.
                    ExecuteWithParameters("update tbl_educator_information set Idnumber = ? where Idnumber = ?", newID, vIDNumber)
                    ExecuteWithParameters("update tbl_Educator_QualificationTypes set idnumber = ? where Idnumber = ?", newID, vIDNumber)
                    ExecuteWithParameters("update tbl_Educator_Training set Idnumber = ? where Idnumber = ?", newID, vIDNumber)
                Else
                    value = "You have not entered a new ID number for the educator"
                    Call UserMessage(value)
                End If
                ' The grid is reloaded whether or not an update ran, so it always shows what is
                ' stored.
                vIDNumber = 0
                GetEducators()
            End If
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim mrow As Short
        Dim value As String

        Try
            vIDNumber = vbNullString
            vEducator = vbNullString
            mrow = CShort(gridEducator.ActiveRow)

            gridEducator.GetText(2, mrow, vIDNumber)
            gridEducator.GetText(1, mrow, vEducator)
            If vIDNumber = vbNullString Then

                Exit Sub
            Else
                If vIDNumber = "" Then
                    value = "Please select an educator to remove"
                    Call UserMessage(value)
                    Exit Sub
                End If
            End If

            value = "This action will remove " & vEducator & " from this centre. Are you sure you want to continue?"

            If Not UserQuestion(value) Then Exit Sub
            ' Removal only sets ActiveStatus to False and keeps the row. GetEducators lists active
            ' rows only, so the educator leaves the list but can be restored later. The form that
            ' was opened from this list may have closed the shared connection, so it is opened again.
            OpenCon()
            ExecuteWithParameters("Update tbl_Educator_information set ActiveStatus = False where IDNumber = ?", vIDNumber)
            CloseCon()

            GetEducators()

        Catch ex As Exception
            ' Errors are reported through ErrorMessage with the form name, Err description and Err
            ' number, and the handler ends.
            Call ErrorMessage("frmSelectEducator", Err.Description, "Load Schools Routine", Err.Number)
            Exit Sub

        End Try

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Next, Previous and Menu each show the target form and then dispose this one.
        frmSelectSatellite.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        frmLearnerInfo11_2.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim choice As DialogResult
        Try
            Dim oPrintDoc As New Drawing.Printing.PrintDocument
            Dim dlgPrint As New PrintDialog()
            dlgPrint.Document = oPrintDoc
            ' Only an OK from the dialog lets the grid print itself through PrintSheet; the
            ' PrintDocument exists just to give the dialog a document.
            If dlgPrint.ShowDialog = DialogResult.OK Then
                With gridEducator
                    .PrintSheet()
                End With
            ElseIf choice = DialogResult.Cancel Then
                Exit Sub
            End If


        Catch ex As Exception
            Call ErrorMessage("frmSelectEducator", Err.Description, "Print Routine", Err.Number)

            Exit Sub

        End Try
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        frmSelectSchool.Show()
        Me.Dispose()
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        ' The inactive list opens on top without closing this form. GetEducators is Public, so the
        ' list can be refreshed from outside.
        frmInactiveEducators.Show()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click

        Dim frm As New frmHelp
        With frm
            ' FormSource names this screen to the help form before it is shown, and this form is
            ' then disposed.
            .FormSource = "SelectEducator"
            .Show()
            Call Dispose()
        End With
        Exit Sub

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database. It clears columns 1 to 3 of rows 1 to 100, then writes
    ''' one row per active educator of gEmisnumber, starting at row 1. The static cursor makes
    ''' RecordCount return the real total for txtNumber; a forward-only cursor would give -1. For
    ''' example, three educators fill rows 1 to 3 and txtNumber shows 3.
    ''' </summary>
    Public Sub GetEducators()

        Try
            Dim Row As Short

            Call OpenCon()
            gridEducator.ClearRange(1, 1, 3, 100, True)

            Row = 1
            rs = New ADODB.Recordset
            rs.Open("Select IDNumber,Initials,Surname,PersalNo,ActiveStatus from tbl_Educator_Information " & _
                    "where ActiveStatus=true and NatEMIS =" & gEmisnumber, cn, ADODB.CursorTypeEnum.adOpenStatic)
            txtNumber.Text = rs.RecordCount
            Do While Not rs.EOF
                ' Initials and surname are joined by two spaces, so "AB" and "Smith" give "AB
                ' Smith".
                vEducator = rs.Fields("initials").Value & "  " & rs.Fields("surname").Value
                gridEducator.SetText(1, Row, vEducator)
                gridEducator.SetText(2, Row, rs.Fields("IDNumber").Value)
                gridEducator.SetText(3, Row, rs.Fields("PersalNo").Value)
                gridEducator.Row = Row
                ' Each filled row is unhidden in case an earlier load or view left it hidden.
                gridEducator.RowHidden = False
                rs.MoveNext()
                Row = Row + 1
            Loop
            rs.Close()

        Catch ex As Exception
            Call ErrorMessage("frmSelectSchool", Err.Description, "Load Schools Routine", Err.Number)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when any row of tbl_educator_information already has this ID, in any school.
    ''' The value passes through safesql before it is quoted into the query.
    ''' </summary>
    Private Function testEducatorID(ByRef Vedid As String) As Boolean

        Dim sid As String
        testEducatorID = False
        rs = New ADODB.Recordset

        sid = Vedid
        OpenCon()

        rs.Open("select idnumber from tbl_educator_information where idnumber = '" & safesql(sid) & "'", cn)

        If rs.EOF = False Then
            testEducatorID = True

        End If

        rs.Close()

    End Function

    ''' <summary>
    ''' Runs an update with positional ? markers. Each value becomes a string input parameter of
    ''' type adVarWChar, appended in the order given. The size is the text length with a minimum of
    ''' 1, because ADO needs a positive size for variable-length parameters: "123" gets size 3 and
    ''' "" gets size 1. The command runs on cn, so the caller must have opened it first.
    ''' </summary>
    Private Sub ExecuteWithParameters(ByVal sql As String, ByVal ParamArray values() As Object)
        Dim cmd As New ADODB.Command
        Dim paramText As String

        cmd.ActiveConnection = cn
        cmd.CommandText = sql
        For Each paramValue As Object In values
            paramText = CStr(paramValue)
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(paramText)), paramText))
        Next
        cmd.Execute()
    End Sub

    Private Sub frmSelectEducator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
End Class
