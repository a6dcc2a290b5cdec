' Captures a school's learner counts per language and level in one spreadsheet grid, and reads and
' writes them as rows of tbl_Learner_language filtered by the global EMIS number, capture ID and
' year. Load opens the shared connection and fills home-language rows 6 to 18 and LOLT rows 24 to
' 36. It then lets GetLevelTotals fill vtotal, which locks empty level columns and is later
' compared with the row-19 totals on save. Grid columns 2 to 9 stand for LevelCD 1 to 8. Save,
' Next and Previous each require CompareGenderTotals to pass first, key presses turn Save yellow
' until a complete home-language save resets it, and closing clears vtotal and the connection.
Option Strict Off
Option Explicit On
Imports ADODB
Public Class frmLearnerInfo6
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared recordset: each reader below replaces it with a new Recordset and closes it before
    ''' returning, so these routines must not run overlapped.
    ''' </summary>
    Dim rs As Recordset

    Private Sub frmLearnerInfo6_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Text = gYear.ToString & " LANMERO Annual Survey [LEARNER INFORMATION] - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"
        'load the lables for the columns
        gridHomeLang.SetText(1, 1, "EMIS NUMBER: " & gEmisnumber)
        gridHomeLang.SetText(1, 2, "Learner Information")

        ' The connection must be open before the two loaders, which query through cn.
        OpenCon()
        GetHomelanguage() 'get the data
        GetLOLT()
        ' vtotal must be filled here, before the lock loop below reads it.
        GetLevelTotals(Me) 'check that the totals balance to the totals in grand table
        'lock the grids if the totals are zero
        For i As Short = 1 To 8
            ' Index i is a LevelCD, so its grid column is i + 1; for example vtotal(3) = 0 locks
            ' and greys column 4.
            If vtotal(i) = 0 Then
                gridHomeLang.Col = i + 1
                gridHomeLang.Lock = True
                gridHomeLang.BackColor = System.Drawing.SystemColors.Control
            End If
        Next i

        'dont display the totals rows
        gridHomeLang.Row = 1
        gridHomeLang.RowHidden = True
        gridHomeLang.Row = 2
        gridHomeLang.RowHidden = True
        gridHomeLang.Height = 612
        ' The totals check reads the grid and the shared connection, so it runs on this (the UI)
        ' thread.
        Check()
    End Sub

    ''' <summary>
    ''' Warns on load when saved home-language data fails the gender-total comparison; unlike the
    ''' button handlers it blocks nothing.
    ''' </summary>
    Private Sub Check()
        rs = New Recordset
        ' Only home-language records (languagetypecd 1) are selected, and no field is read, so the
        ' query only tells whether saved data exists.
        rs.Open("SELECT * from tbl_Learner_language Where languagetypecd = 1  and CaptureCD = " & gcaptureCD & " and LSEN_YN = 0 and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear, cn)
        Do While Not rs.EOF
            Dim columnsToTotal As New List(Of Integer)
            ' The list holds 6 through 18, the same span as the home-language rows.
            For i As Integer = 6 To 18
                columnsToTotal.Add(i)
            Next i

            ' Runs at most once because Exit Do leaves after the first record, and with no saved
            ' records the comparison is skipped entirely.
            If Not CompareGenderTotals(gridHomeLang, columnsToTotal, 2, 1, True) Then
                UserMessage("THE TOTALS FOR TABLE 3.4 DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3")
                rs.Close()
                Exit Sub
            End If
            Exit Do
        Loop
        rs.Close()
    End Sub
    Private Sub frmLearnerInfo6_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        For i As Short = 1 To 8
            ' vtotal is declared outside this form, so zeroing it stops these level totals
            ' carrying into the next load.
            vtotal(i) = 0
        Next i
        CloseCon()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim columnsToTotal As New List(Of Integer)
        For i As Integer = 6 To 18
            columnsToTotal.Add(i)
        Next i

        If Not CompareGenderTotals(gridHomeLang, columnsToTotal, 2, 1, True) Then
            UserMessage("THE TOTALS FOR TABLE 3.4 MUST EQUAL THE TOTAL OF GRAND TABLE 2.3")
            Exit Sub
        End If

        ' Both DeleteRec calls run before any INSERT, and SaveLOLT runs before SaveHomelanguage,
        ' so LOLT records are written even if the home-language balance check later stops.
        DeleteRec("tbl_Learner_Language", 10, "")
        DeleteRec("tbl_Learner_Language", 11, "")
        SaveLOLT()
        SaveHomelanguage()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim columnsToTotal As New List(Of Integer)
        For i As Integer = 6 To 18
            columnsToTotal.Add(i)
        Next i

        If Not CompareGenderTotals(gridHomeLang, columnsToTotal, 2, 1, True) Then
            UserMessage("THE TOTALS FOR TABLE 3.4 MUST EQUAL THE TOTAL OF GRAND TABLE 2.3")
            Exit Sub
        End If

        ' The next form opens only when CheckSaveButton returns True; otherwise this form stays
        ' open.
        If CheckSaveButton(cmdSave, Me) = True Then
            frmLearnerInfo7.Show()
            Me.Close()
        End If
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Dim columnsToTotal As New List(Of Integer)
        For i As Integer = 6 To 18
            columnsToTotal.Add(i)
        Next i

        If Not CompareGenderTotals(gridHomeLang, columnsToTotal, 2, 1, True) Then
            UserMessage("THE TOTALS FOR TABLE 3.4 MUST EQUAL THE TOTAL OF GRAND TABLE 2.3")
            Exit Sub
        End If
        If CheckSaveButton(cmdSave, Me) = True Then
            frmLearnerInfo5_2.Show()
            Me.Close()
        End If
    End Sub

    Private Sub cmdMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMenu.Click
        ' Unlike Next and Previous, no totals check runs before closing.
        If CheckSaveButton(cmdSave, Me) = True Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdPrintPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintPage.Click
        Dim dlgResult As DialogResult
        Try
            'Open the Print Dialog
            Dim pd As New Printing.PrintDocument
            Dim dlg As New PrintDialog
            dlg.Document = pd

            If dlg.ShowDialog() = DialogResult.OK Then
                'print all rows
                gridHomeLang.Row = 1
                gridHomeLang.RowHidden = False
                gridHomeLang.Row = 2
                gridHomeLang.RowHidden = False
                'print the grid
                gridHomeLang.PrintSheet()
                'hide the total row again
                gridHomeLang.Row = 1
                gridHomeLang.RowHidden = True
                gridHomeLang.Row = 2
                gridHomeLang.RowHidden = True
            ElseIf dlgResult = DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo6", Err.Description, "Print Routine", Err.Number)
        End Try
    End Sub
    Private Sub GetLOLT()
        Dim col As Short
        Dim row As Short
        Try
            rs = New Recordset
            rs.Open("SELECT * from tbl_Learner_language Where languageTypecd = 2 and CaptureCD = " & gcaptureCD & " and LSEN_YN = 0 and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear, cn)
            Do While Not rs.EOF
                ' Example: languageCd 1 with LevelCD 3 lands in row 24, column 4; quantities,
                ' including zero, are shown as stored.
                row = Val(rs.Fields("languageCd").Value) + 23
                col = rs.Fields("LevelCD").Value + 1

                gridHomeLang.SetText(col, row, rs.Fields("Quantity").Value)
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo6", Err.Description, "GetNotSNELOLT Routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes LOLT rows 24 to 36 as language type 2 records with LSEN_YN 0.
    ''' </summary>
    Private Sub SaveLOLT()
        Dim col, row As Short
        Dim tmp As Object
        Dim langCd As Short
        Try
            For row = 24 To 36
                ' Row 24 is saved as LanguageCD 1, and col - 1 is saved as LevelCD.
                langCd = row - 23
                For col = 2 To 9

                    tmp = Nothing
                    Dim levelCd As Short
                    levelCd = col - 1
                    gridHomeLang.GetText(col, row, tmp)
                    ' Only cells that GetText filled are inserted; empty cells produce no record.
                    If Not tmp Is Nothing Then
                        cn.Execute("INSERT INTO tbl_Learner_language(NatEMIS,CaptureCD,ProvinceCD,LanguageCD,LanguageTypeCD,LevelCD,LSEN_YN,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & langCd & ",2," & levelCd & ",0," & CLng(tmp) & "," & gYear & ")")
                    End If
                Next col
            Next row
            SaveLogData(g_user, g_usercode, "tbl_Learner_language", gEmisnumber, Now)


        Catch ex As Exception
            ErrorMessage("frmLearnerInfo7", Err.Description, "SaveSNELOLT Routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes home-language rows 6 to 18 as language type 1 records, checking each level column's
    ''' total against vtotal as it goes.
    ''' </summary>
    Private Sub SaveHomelanguage()
        Dim col, row As Short
        Dim tmp As Object
        Dim langCd As Short
        Dim lvl As Object
        Dim sql As String
        Try
            For row = 6 To 18
                langCd = row - 5
                For col = 2 To 9
                    tmp = Nothing
                    lvl = Nothing
                    ' This builds the level label for the message. For example, column 3 gives
                    ' "LANMERO Level 2", column 7 gives "FET Grade 11", and column 9 gives "Skills
                    ' Development".
                    Select Case col
                        Case 2 To 5
                            lvl = "LANMERO Level " & col - 1
                        Case 6 To 8
                            lvl = "FET Grade " & col + 4
                        Case 9
                            'SDN
                            lvl = "Skills Development"
                    End Select

                    Dim msg As String
                    ' Row 19 holds each column's total; an empty total counts as 0 and must equal
                    ' vtotal for that level, for example column 3 against vtotal(2).
                    gridHomeLang.GetText(col, 19, tmp)
                    If tmp Is Nothing Then tmp = 0
                    If tmp <> vtotal(col - 1) Then
                        msg = "Your total in Column " & lvl & " does not balance with the headcount total for this level entered in Question 2.3" & vbNewLine & "You cannot save your data unless your totals balance"
                        UserMessage(msg)
                        ' Leaving here skips the Save colour reset and the log entry below.
                        Exit Sub
                    End If
                    If Not tmp Is Nothing Then
                        tmp = Nothing
                        gridHomeLang.GetText(col, row, tmp)
                        ' Empty cells are saved as Quantity 0, so every language and level pair
                        ' gets a record; lvl is reused below as the LevelCD.
                        If tmp Is Nothing Then tmp = 0
                        lvl = col - 1
                        sql = "INSERT INTO tbl_Learner_language(NatEMIS,CaptureCD,ProvinceCD,LanguageCD,LanguageTypeCD,LevelCD,LSEN_YN,Quantity,DataYear)VALUES (" & gEmisnumber & "," & gcaptureCD & "," & gProvCD & "," & langCd & ",1," & lvl & ",0," & CLng(tmp) & "," & gYear & ")"
                        cn.Execute(sql)
                    End If
                Next col
            Next row
            ' Only a complete pass resets Save from the yellow set by key presses.
            cmdSave.BackColor = System.Drawing.SystemColors.Control
            SaveLogData(g_user, g_usercode, "tbl_Learner_language", gEmisnumber, Now)


        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5", Err.Description, "SaveNotSNEHomelanguage Routine", Err.Number)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Fills home-language rows from saved type 1 records; the grid position comes from languageCd
    ''' and LevelCD.
    ''' </summary>
    Private Sub GetHomelanguage()
        Dim col As Short
        Dim row As Short
        Dim tmp As Object
        Try
            rs = New Recordset
            rs.Open("SELECT * from tbl_Learner_language Where languagetypecd = 1  and CaptureCD = " & gcaptureCD & " and LSEN_YN = 0 and NatEMIS = " & gEmisnumber & " and DataYear =" & gYear, cn)
            Do While Not rs.EOF
                ' For example, languageCd 1 maps to row 6.
                row = Val(rs.Fields("languageCd").Value) + 5
                col = rs.Fields("LevelCD").Value + 1

                tmp = rs.Fields("Quantity").Value
                If Not tmp Is Nothing Then
                    ' Zero quantities display as blank cells, which SaveHomelanguage turns back
                    ' into 0.
                    If tmp = 0 Then
                        gridHomeLang.SetText(col, row, "")
                    Else
                        gridHomeLang.SetText(col, row, tmp)
                    End If
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        Catch ex As Exception
            ErrorMessage("frmLearnerInfo5", Err.Description, "GetNotSNEHomelanguage Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Private Sub gridHomeLang_KeyPressEvent(ByVal sender As Object, ByVal e As AxFPSpread._DSpreadEvents_KeyPressEvent) Handles gridHomeLang.KeyPressEvent
        ' Any key press in the grid marks unsaved changes by colouring Save.
        cmdSave.BackColor = System.Drawing.Color.Yellow
    End Sub
End Class
