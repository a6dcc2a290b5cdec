' Holds the session state and the shared helpers used by the survey capture forms. The globals
' gEmisnumber, gcaptureCD and gYear are concatenated into the WHERE clauses of the queries and
' deletes on the shared connection cn, so each routine works only on the current centre's data.
' The grid routines work on AxvaSpread controls: they pick a cell by setting Row and Col or by
' passing column and row to GetText/SetText, and they treat white cells as data-entry cells.
' CompareGenderTotals first calls ComputeGenderTotals, which refills SumOfMales and SumOfFemales,
' and then compares them with grid columns. DoTotalsMatch reads Table23Totals, so Build23Totals
' must run before it.
Imports ADODB

Module modCentralRoutines

    Public gEmisnumber As Double
    Public gProvCD As Short
    ''' <summary>
    ''' Set by DisplayToSubject to the first target-grid row of the subject block that was last
    ''' shown in the preview grid.
    ''' </summary>
    Public selrow As Short
    Public g_user As String, g_usercode As Integer
    Public gYear As Short = 2015
    ''' <summary>
    ''' Shared by ComputeGenderTotals and MaintainSecurity; the routines that declare their own
    ''' local rs hide this one.
    ''' </summary>
    Private rs As Recordset
    ''' <summary>
    ''' Set by MaintainSecurity from the captureID column of the user's globalsec row, then used to
    ''' filter the enrolment queries and most DeleteRec cases.
    ''' </summary>
    Public gcaptureCD As Short
    Public gprovince As String
    Public g_CentreName As String
    Public gNumber As Double
    Public Abet1M As Short
    Public Abet1F As Short
    Public Abet2M As Short
    Public Abet2F As Short
    Public Abet3M As Short
    Public Abet3F As Short
    Public Abet4M As Short
    Public Abet4F As Short
    Public Fet10M As Short
    Public Fet10F As Short
    Public Fet11M As Short
    Public Fet11F As Short
    Public Fet12M As Short
    Public Fet12F As Short
    Public OM As Short
    Public [OF] As Short
    ''' <summary>
    ''' Rebuilt as eight entries by each ComputeGenderTotals call, with index = LevelCD - 1, and
    ''' read by CompareGenderTotals at index col - startCol.
    ''' </summary>
    Public SumOfMales As List(Of Double)
    Public SumOfFemales As List(Of Double)
    Public gVersionNumber As String = Application.ProductVersion

    ''' <summary>
    ''' This grid will be in a non-gender form - 5 columns per level = male, female in first column, new m/f in 2nd col, repeat m/f in 3rd cong
    ''' </summary>
    ''' <param name="grid"></param>
    ''' <param name="listOfRows">list of rows containing male, female, new_male, new_female, repeat_male, repeat_female,</param>
    ''' <param name="startCol">The column in the grid where either male,fem,Say, or NewM hapens</param>
    ''' <param name="gender">gender = 1:male, 2:female</param>
    ''' <returns>true when grid rows add up, false when there is a mismatch</returns>
    Public Function CompareGenderTotals(grid As AxFPSpread.AxvaSpread, listOfRows As List(Of Integer), startCol As Integer, gender As Integer, Optional combined As Boolean = False) As Boolean

        ' Refreshes the per-level sums from the database on every call, so the grid is checked
        ' against what is stored now and not against an earlier load.
        ComputeGenderTotals()
        ' Eight columns, startCol through startCol+7, line up with level indexes 0 to 7 in the sum
        ' lists.
        Dim endcol As Integer = startCol + 7
        ' Holds one slot per listed row so that each GetText call can write into columnList(i) by
        ' reference.
        Dim columnList As New List(Of Object)()
        Dim total As New List(Of Double)()
        For Each r In listOfRows
            columnList.Add(Nothing)
        Next

        For col = startCol To endcol
            Dim i As Integer = 0
            total = New List(Of Double)()
            For Each r In listOfRows
                columnList(i) = Nothing
                ' For an empty cell the slot stays Nothing; ToString then throws, and the Catch
                ' counts that cell as 0, just as non-numeric text is counted.
                grid.GetText(col, r, columnList(i))
                Dim x As Double
                Try
                    If Not Double.TryParse(columnList(i).ToString(), x) Then
                        x = 0
                    End If
                Catch ex As Exception
                    x = 0
                End Try
                total.Add(x)
                i += 1
            Next
            ' Example: the listed rows hold 3, blank and 5 in column startCol+2, so colsum is 8,
            ' which must equal the level-3 entry at index 2.
            Dim colsum As Double = 0
            For Each a In total
                colsum = colsum + a
            Next
            Dim sumRow As Double
            ' When combined is set, gender is ignored and the column must equal the male and
            ' female sums added together.
            If combined = False Then
                If gender = 1 Then
                    sumRow = 0
                    Try
                        sumRow = SumOfMales(col - startCol)
                    Catch ex As Exception
                        sumRow = 0
                    End Try
                    If colsum <> sumRow Then
                        ' Returns on the first column that differs, so the columns after it are
                        ' not checked. The test is an exact equality on Double values.
                        Return False
                    End If
                    'else Gender == female
                Else
                    Try
                        sumRow = SumOfFemales(col - startCol)
                    Catch ex As Exception
                        sumRow = 0
                    End Try
                    If colsum <> sumRow Then
                        Return False
                    End If
                End If
            Else
                Dim maleSum As Double
                Dim femaleSum As Double
                Try
                    maleSum = SumOfMales(col - startCol)
                Catch ex As Exception
                    maleSum = 0
                End Try
                Try
                    femaleSum = SumOfFemales(col - startCol)
                Catch ex As Exception
                    femaleSum = 0
                End Try

                ' Example: a level with 4 males and 6 females stored needs a grid column sum of
                ' exactly 10.
                If colsum <> maleSum + femaleSum Then
                    Return False
                End If
            End If

        Next
        Return True
    End Function


    Private Sub ComputeGenderTotals()
        ' New Double(7) {} has eight elements, all zero, so each list starts with one zero entry
        ' per level.
        SumOfFemales = New List(Of Double)(New Double(7) {})
        SumOfMales = New List(Of Double)(New Double(7) {})
        rs = New Recordset()
        Try
            rs.Open("SELECT * from tbl_Learner_Enrolled Where NatEMIS = " & gEmisnumber & " and CaptureCD = " & gcaptureCD _
       & " and DataYear =" & gYear, cn)

            Dim quantity As Double
            Dim level As Double
            Dim gend As Double
            Do While Not rs.EOF
                gend = Val(rs.Fields("Gendercd").Value)
                ' A LevelCD outside 1 to 8 makes the index assignment below throw; the Catch then
                ' shows the message and the remaining rows are not read.
                level = rs.Fields("LevelCD").Value
                If Not Double.TryParse(rs.Fields("Quantity").Value.ToString(), quantity) Then
                    quantity = 0
                End If

                Select Case gend
                    Case 1
                        ' Both lists start with eight zeros and each row sets its level's entry,
                        ' so rows may come in any order and a level with no row counts as 0. Any
                        ' GenderCD other than 1, including text that Val reads as 0, is counted as
                        ' female.
                        SumOfMales(level - 1) = quantity
                    Case Else
                        ' Each row replaces its level's entry rather than adding to it, so if two
                        ' rows share a gender and level, the one read last is kept.
                        SumOfFemales(level - 1) = quantity
                End Select
                rs.MoveNext()
            Loop

        Catch ex As Exception
            ' After an error the lists keep whatever values were set before it, and callers
            ' compare against those.
            MessageBox.Show(ex.Message)
        End Try
        If rs.State = 1 Then rs.Close() ' 1 is adStateOpen; a failed Open leaves it closed
    End Sub

    ''' <summary>
    ''' Blanks every cell in the inclusive rectangle StartRow..vrow by StartCol..vcol whose text is
    ''' exactly "0"; text such as "0.0" or " 0" is left alone.
    ''' </summary>
    Sub SuppressZero(ByRef grid As AxFPSpread.AxvaSpread, ByRef vrow As Short, ByRef vcol As Short, ByRef StartRow As Short, ByRef StartCol As Short)
        Dim row As Short
        Dim col As Short

        For row = StartRow To vrow
            For col = StartCol To vcol
                ' Setting Row and Col picks the cell that the Text property then reads and writes.
                grid.Row = row
                grid.Col = col
                If grid.Text = "0" Then
                    grid.Text = ""
                End If
            Next col
        Next row
    End Sub
    ''' <summary>
    ''' Empties only the white cells in the rectangle, so coloured label and heading cells keep
    ''' their text.
    ''' </summary>
    Sub CleanGrid(ByRef grid As AxFPSpread.AxvaSpread, ByRef vrow As Short, ByRef vcol As Short, ByRef StartRow As Short, ByRef StartCol As Short)
        Dim row As Short
        Dim col As Short

        For row = StartRow To vrow
            For col = StartCol To vcol
                With grid
                    .Row = row
                    .Col = col
                    If .BackColor.Equals(System.Drawing.Color.White) Then
                        .Text = ""
                    End If
                End With
            Next col
        Next row
    End Sub

    ''' <summary>
    ''' vDeletecontrol picks the WHERE clause. Cases 1 to 14 filter on the current NatEmis; case 15
    ''' filters on SatelliteNumber instead. Cases 1 and 14 apply no year filter, cases 1, 13 and 14
    ''' apply no capture code, and any other value deletes nothing.
    ''' </summary>
    Sub DeleteRec(ByRef vtablename As String, ByRef vDeletecontrol As Short, Optional ByRef vIDNumber As String = "")
        Try
            If vDeletecontrol = 1 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber)
            ElseIf vDeletecontrol = 2 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD)


            ElseIf vDeletecontrol = 3 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=NO and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 4 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=Yes and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 5 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=No and GenderCD=1 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 6 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=No and GenderCD=2 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 7 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=Yes and GenderCD=1 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 8 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=Yes and GenderCD=2 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 9 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=NO  and LanguageTypeCD =1 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 10 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LanguageTypeCD =1 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 11 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & "   and LanguageTypeCD =2 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 12 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and LSEN_YN=Yes and LanguageTypeCD =2 and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            ElseIf vDeletecontrol = 13 Then
                ' The single quotes in the ID are doubled, as safesql does, so the value stays one
                ' string literal.
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and IDNumber = '" & Replace(vIDNumber, "'", "''") & "' and DataYear =" & gYear)

            ElseIf vDeletecontrol = 14 Then
                cn.Execute("DELETE * FROM " & vtablename & " WHERE NatEmis = " & gEmisnumber & " and IDNumber = '" & Replace(vIDNumber, "'", "''") & "'")

            ElseIf vDeletecontrol = 15 Then
                ' Val turns a non-numeric vIDNumber into 0, which then matches satellite number 0.
                cn.Execute("DELETE * FROM " & vtablename & " WHERE SatelliteNumber = " & Val(vIDNumber) & " and DataYear =" & gYear & " and captureCD = " & gcaptureCD)

            End If

        Catch ex As Exception
            ' Errors are reported through ErrorMessage and go no further, so callers cannot tell
            ' whether the delete ran.
            ErrorMessage("ModCentral Routines", Err.Description, "DeleteRec Routine", Err.Number)
        End Try
    End Sub
    ''' <summary>
    ''' Works on the key code by reference. Example: with KeyBegin 48 and KeyEnd 57, '5' (53)
    ''' passes, 'a' (97) is returned as 0, and Backspace (8) is not touched.
    ''' </summary>
    Sub TestkeyRange(ByRef KeyAscii As Short, ByRef KeyBegin As Short, ByRef KeyEnd As Short)
        If KeyAscii > 32 Then 'Allow control keys such as delete, navigation keys, ect
            If KeyAscii < KeyBegin Or KeyAscii > KeyEnd Then 'Zero is offset so that KeyBegin can be set to zero if necessary for a range
                'of characters or symbols that follow the last visible character code
                'in the ASCII character  table
                KeyAscii = 0
            End If
        End If
    End Sub
    Sub InsertSubject(ByRef gridSource As AxFPSpread.AxvaSpread, ByRef gridTarget As AxFPSpread.AxvaSpread, ByRef SmaxRow As Short, ByRef SmaxCol As Short, ByRef TmaxRow As Short, ByRef TSkipConstant As Short)
        Dim Trow As Short
        Dim SRow As Short
        Dim Scol As Short
        Dim value As Object = ""

        'This function is an invisible sub which functions to insert a subject from the invisible preview sheet into the deisplay sheet.
        'See module variables to understand which declarations are passed into this function
        'TskipConstant is the value of rows by which the next subject should be moved forward
        'TmaxRow tells this function how far it is to search to find an open row

        'Loop to find first open row
        For Trow = 4 To TmaxRow Step TSkipConstant
            'see if the area where the data should go is black
            gridTarget.GetText(1, Trow, value)

            If Len(value) = 0 Then
                'once the open row is found
                For SRow = 4 To SmaxRow
                    For Scol = 1 To SmaxCol
                        With gridSource
                            .Col = Scol
                            .Row = SRow
                            ' Copies only the white cells and cells with the one other back colour
                            ' given by its OLE value, so other cells in the target keep their
                            ' contents.
                            If .BackColor.Equals(System.Drawing.Color.White) Or ColorTranslator.ToOle(.BackColor) = 15390207 Then
                                gridSource.GetText(Scol, SRow, value)
                                gridTarget.SetText(Scol, Trow + SRow - 4, value)
                            End If
                        End With
                    Next Scol
                    gridTarget.Row = Trow + SRow - 4
                    ' Unhides each row of the block it fills; DeleteSubject hides those rows
                    ' again.
                    gridTarget.RowHidden = False
                Next SRow
                ' Fills only the first open slot. If no slot is open, nothing is copied and the
                ' caller gets no sign of it.
                Exit Sub
            End If
        Next Trow

    End Sub

    Sub DeleteSubject(ByRef gridTarget As AxFPSpread.AxvaSpread, ByRef TmaxCol As Short, ByRef Tstartrow As Short, ByRef TLastrow As Short)
        'This function deletes information based on the variables Tstartrow = where to start deleting down the colums(set externally) and
        'TLastrow = the row number of the last row in the column going down. 
        Dim Trow As Short
        Dim Tcol As Short
        Dim message As String

        ' A start row of 0 means no subject block has been picked, so the user is told how to pick
        ' one and nothing is cleared.
        If Tstartrow = 0 Then
            message = "Please click on the subject name in the preview window to delete data for that subject"
            UserMessage(message)
            Exit Sub
        End If

        ' The range is inclusive, so TLastrow acts as an offset: a start of 14 with TLastrow 3
        ' clears and hides rows 14 to 17.
        For Trow = Tstartrow To Tstartrow + TLastrow
            For Tcol = 1 To TmaxCol
                With gridTarget
                    .Row = Trow
                    .Col = Tcol
                    If .BackColor.Equals(System.Drawing.Color.White) Then
                        gridTarget.SetText(Tcol, Trow, "")
                    End If
                End With
            Next Tcol
            gridTarget.Row = Trow
            gridTarget.RowHidden = True
        Next Trow
    End Sub
    ''' <summary>
    ''' Does the reverse of InsertSubject: the block starting at TActiveRow in the display grid is
    ''' copied back into rows 4..SLastRow of the preview grid.
    ''' </summary>
    Sub DisplayToSubject(ByRef gridSource As AxFPSpread.AxvaSpread, ByRef gridTarget As AxFPSpread.AxvaSpread, ByRef TActiveRow As Integer, ByRef TActiveCol As Integer, ByRef SLastRow As Short, ByRef SLastCol As Short)
        Dim Srow As Short
        Dim Scol As Short
        Dim value As Object = ""
        With gridTarget
            .GetText(1, TActiveRow, value)
        End With

        ' Acts only on a click in column 1 below the three heading rows, on a row whose subject
        ' name is not blank.
        If TActiveCol = 1 And Len(value) <> 0 And TActiveRow > 3 Then

            gridTarget.GetText(TActiveCol, TActiveRow, value) 'active column
            ' The subject name always goes to the preview grid's cell at column 1, row 4.
            gridSource.SetText(1, 4, value)

            For Srow = 4 To SLastRow
                For Scol = 2 To SLastCol
                    With gridTarget
                        .Col = Scol
                        .Row = Srow
                        If .BackColor.Equals(System.Drawing.Color.White) Then
                            gridTarget.GetText(Scol, TActiveRow + Srow - 4, value)
                            gridSource.SetText(Scol, Srow, value)
                        End If
                    End With
                Next Scol
            Next Srow
            ' Records the block's starting row for later use.
            selrow = TActiveRow
        End If
    End Sub
    ''' <summary>
    ''' A yellow save button marks unsaved data. The function returns False only when the user
    ''' answers No; otherwise it disposes frm and returns True.
    ''' </summary>
    Function CheckSaveButton(ByRef cmd As Button, ByRef frm As Form) As Boolean
        Dim intans As Integer

        If ColorTranslator.ToOle(cmd.BackColor) = ColorTranslator.ToOle(Color.Yellow) Then
            intans = MessageBox.Show("You have NOT saved your data. Are you sure you want to exit without saving?", "Data has NOT been Saved", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            ' MessageBox.Show returns a DialogResult, and DialogResult.No has the same value as
            ' vbNo (7).
            If intans = vbNo Then
                CheckSaveButton = False
            Else
                CheckSaveButton = True
                frm.Dispose()
            End If
        Else
            CheckSaveButton = True
            frm.Dispose()
        End If
    End Function
    ''' <summary>
    ''' Returns True only when tbl_general_Information has a row for the current centre.
    ''' </summary>
    Function TestForRecord() As Boolean
        'Test for Critical data input before user can continue with survey
        Dim rs As Recordset
        Dim message As String

        ' On any error the function reports it and returns its default value, False.
        On Error GoTo TestForRecordErr

        rs = New Recordset
        OpenCon()

        rs.Open("Select Centres_name From tbl_general_Information where natemis = " & gEmisnumber, cn)

        If rs.EOF Then
            message = "You must first complete the general information for this centre."
            UserMessage(message)
            TestForRecord = False
        Else
            TestForRecord = True
        End If

        rs.Close()
        Exit Function

TestForRecordErr:
        ErrorMessage("ModCentral Routines", Err.Description, "TestForRecord Routine", Err.Number)
        Exit Function
    End Function

    ''' <summary>
    ''' Example: it's becomes it''s, which the SQL parser reads back as a single quote inside the
    ''' literal.
    ''' </summary>
    Function safesql(ByRef text As String) As String
        'simplistic replacement method using the SQL standard
        'for embedding quotes in constant string values
        safesql = text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Example: "k42" gives "42"; a key of one character or none gives an empty string.
    ''' </summary>
    Function ListItemKeyToId(ByRef Key As String) As String
        'This routine decodes the treeview/listview/combo key string by removing the first letter
        'which idenifies the game.
        ListItemKeyToId = Mid(Key, 2)
    End Function
    Sub SaveLogData(ByRef vuser As String, ByRef vuserId As Integer, ByRef vtable As String, ByRef vemis As Double, ByRef vdate As Date)

        ' Any error skips the insert without a message. The success path also falls through to the
        ' label and exits there.
        On Error GoTo SaveLogDataErr
        ' The # delimiters around vdate mark a date literal in this SQL dialect; the year is
        ' written as a quoted string.
        cn.Execute("Insert into DataLogTable(SYear,UserName,USercode,DataTable,Natemis,EntryDate)" & _
                   "VALUES('" & gYear & "','" & Replace(vuser, "'", "''") & "'," & vuserId & ",'" & Replace(vtable, "'", "''") & "'," & vemis & ",#" & vdate & "#)")

SaveLogDataErr:
        Exit Sub

    End Sub
    ''' <summary>
    ''' Declared with no return type, so it returns an Object: True or False from the systemadmin
    ''' column, or Nothing after an error.
    ''' </summary>
    Function MaintainSecurity()
        Dim message As String

        On Error GoTo MaintainSecurityErr

        OpenCon()
        rs = New Recordset
        rs.Open("Select * from globalsec where usercode = " & g_usercode, cn)

        With rs
            ' Sets the session capture code as a side effect. If the user has no globalsec row,
            ' reading Fields raises an error and control goes to the handler.
            gcaptureCD = rs.Fields("captureID").Value
            If rs.Fields("systemadmin").Value = True Then
                MaintainSecurity = True
            Else
                MaintainSecurity = False
            End If
        End With

        Exit Function
MaintainSecurityErr:
        ErrorMessage("ModCentral Routines", Err.Description, "TestForRecord Routine", Err.Number)
        Exit Function
    End Function

    ''' <summary>
    ''' Loads the per-level enrolment totals into vtotal. If none are stored, it tells the user and
    ''' disables the control named cmdSave.
    ''' </summary>
    Public Sub GetLevelTotals(ByRef frm As Form)

        Dim rs As Recordset
        Dim message As String
        Dim vControl As Control
        rs = New Recordset

        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD " & _
                            "FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)

        If rs.EOF Then
            message = "You cannot continue as you have not entered your control totals in Question 2.3"
            UserMessage(message)
            ' frm.Controls holds only the form's direct children, so a cmdSave inside a container
            ' control is not found here.
            For Each vControl In frm.Controls
                If vControl.Name = "cmdSave" Then
                    vControl.Enabled = False
                    Exit For
                End If
            Next
        Else
            While Not rs.EOF
                ' Unlike Table23Totals, vtotal is indexed by LevelCD directly, with no shift by
                ' one.
                vtotal(rs.Fields("levelCD").Value) = rs.Fields("total").Value
                rs.MoveNext()
            End While
            rs.Close()
        End If

    End Sub
    ''' <summary>
    ''' Writes 42 labels into column 1, rows 7 to 48, each being gYear minus an index from 15 to 56.
    ''' The first is prefixed with "&gt;=" and the last with "&lt;=".
    ''' </summary>
    Public Sub NumberYear(spread As AxFPSpread.AxvaSpread)
        Dim row As Integer = 7
        For index As Integer = 15 To 56

            spread.Row = row
            spread.Col = 1

            Dim age As Integer = gYear - index
            Dim value As String = age.ToString
            If index = 15 Then
                value = ">=" + value
            ElseIf index = 56 Then
                value = "<=" + value
            End If

            spread.SetText(1, row, value)
            row += 1
        Next


    End Sub
    ''' <summary>
    ''' Stays Nothing until Build23Totals runs.
    ''' </summary>
    Public Table23Totals As List(Of Integer) = Nothing
    Public Sub Build23Totals()

        Dim rs As Recordset

        rs = New Recordset

        rs.Open("SELECT tbl_Learner_Enrolled.NatEmis,  Sum(tbl_Learner_Enrolled.Quantity) AS Total, tbl_Learner_Enrolled.LevelCD " & _
                            "FROM tbl_Learner_Enrolled where natemis = " & gEmisnumber & " and CaptureCD = " & gcaptureCD & " and DataYear =" & gYear & " GROUP BY tbl_Learner_Enrolled.NatEmis,  tbl_Learner_Enrolled.LevelCD", cn)

        ' When no rows are found, the list still gets eight zero entries, so DoTotalsMatch can
        ' index it safely.
        If rs.EOF Then
            Table23Totals = New List(Of Integer)
            For i As Integer = 1 To 8
                Table23Totals.Add(0)
            Next
        Else
            Table23Totals = New List(Of Integer)(New Integer(7) {})
            While Not rs.EOF
                ' Each total is placed by its LevelCD (level 1 at index 0), so a level with no row
                ' stays 0 and DoTotalsMatch always finds eight entries.
                Table23Totals(rs.Fields("LevelCD").Value - 1) = Convert.ToInt32(rs.Fields("total").Value.ToString)
                rs.MoveNext()
            End While
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Ten slots, 0 to 9, filled by GetLevelTotals at index LevelCD.
    ''' </summary>
    Public vtotal(9) As Short

    ''' <summary>
    ''' Compares the eight cells from col to col+7 in one row with Table23Totals, in order. It stops
    ''' and warns the user at the first mismatch.
    ''' </summary>
    Public Function DoTotalsMatch(grid As AxFPSpread.AxvaSpread, row As Integer, col As Integer) As Boolean
        Dim value As Object
        Dim index As Integer = 0
        Dim message As String

        For index = 0 To 7
            value = Nothing
            grid.GetText(col + index, row, value)
            If value Is Nothing Then
                ' A blank cell is treated as 0, so it matches a level with no enrolment.
                value = 0
            End If

            ' Build23Totals always gives Table23Totals eight entries, one per level.
            If value <> Table23Totals(index) Then

                message = "You cannot continue as your totals do not match those on Table 2.3"
                UserMessage(message)
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing for anything Val reads as 0, and otherwise returns value unchanged. Example:
    ''' "0.00" and "abc" both give Nothing; "7" gives "7".
    ''' </summary>
    Public Function CheckZero(value As Object) As Object
        Try
            Dim x As Double = Val(value)
            If x = 0.0 Then
                Return Nothing
            End If
        Catch ex As Exception
            Return value
        End Try
        Return value
    End Function

    ''' <summary>
    ''' Clears a single cell only when its text is exactly "0". A Nothing value makes ToString
    ''' throw; that error is swallowed and the cell is left as it is.
    ''' </summary>
    Public Sub CheckZero(grid As AxFPSpread.AxvaSpread, Col As Integer, Row As Integer)
        Dim value As Object = Nothing
        grid.GetText(Col, Row, value)
        Try
            If String.Compare(value.ToString(), "0") = 0 Then
                grid.SetText(Col, Row, Nothing)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Module
