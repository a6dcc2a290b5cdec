Imports ObviRel
Imports AxFPSpread

''' <summary>The program's grid routines (modCentralRoutines) on the grid stand-in.</summary>
Public Class GridTests


    ''' <summary>
    ''' SuppressZero is expected to clear only the cell whose text is exactly "0", leaving "00".
    ''' CleanGrid then clears the plain cell holding "5" but keeps "label", whose only other setting
    ''' is the gray background set through Col and Row. Cells are addressed column first, then row,
    ''' both in SetText and in Cell.
    ''' </summary>
    <Fact>
    Public Sub SuppressZeroAndCleanGridClearOnlyTheirCells()
        Run(Sub()
                Dim g As New AxvaSpread
                g.SetText(1, 1, "0") : g.SetText(2, 1, "00") : g.SetText(1, 2, "5")
                g.Col = 2 : g.Row = 2 : g.BackColor = Drawing.Color.Gray : g.SetText(2, 2, "label")
                SuppressZero(g, 2, 2, 1, 1)
                Assert.Null(Cell(g, 1, 1))
                Assert.Equal("00", Cell(g, 2, 1))
                CleanGrid(g, 2, 2, 1, 1)
                Assert.Null(Cell(g, 1, 2))
                Assert.Equal("label", Cell(g, 2, 2))
            End Sub)
    End Sub

    <Fact>
    Public Sub SubjectsMoveBetweenThePreviewAndTheDisplayGrid()
        Run(Sub()
                Dim source As New AxvaSpread, target As New AxvaSpread
                target.SetText(1, 4, "Maths")
                source.SetText(1, 4, "English") : source.SetText(2, 4, "7") : source.SetText(2, 5, "8")
                ' The target already has Maths at row 4, so the subject's source rows 4 and 5 are
                ' expected three rows lower, at rows 7 and 8. English lands at row 7 and the "8"
                ' from source row 5 lands at row 8.
                InsertSubject(source, target, 5, 2, 20, 3)
                Assert.Equal("English", Cell(target, 1, 7))
                Assert.Equal("8", Cell(target, 2, 8))
                source.ClearRange(1, 1, 5, 10, True)
                ' Copying back needs the cleared source: the subject's name and first value return
                ' to row 4 from target row 7, and the global selrow is left at 7.
                DisplayToSubject(source, target, 7, 1, 5, 2)
                Assert.Equal("English", Cell(source, 1, 4))
                Assert.Equal("7", Cell(source, 2, 4))
                Assert.Equal(7, selrow)
                ' After deleting the subject at row 7, its second row is expected empty and
                ' hidden.
                DeleteSubject(target, 2, 7, 1)
                Assert.Null(Cell(target, 2, 8))
                target.Row = 8
                Assert.True(target.RowHidden)
                Messages.Clear()
                ' Row 0 stands for no subject chosen, so only the prompt to click a subject name
                ' is expected.
                DeleteSubject(target, 2, 0, 1)
                Assert.StartsWith("Please click on the subject name", Messages.Single())
            End Sub)
    End Sub

    <Fact>
    Public Sub NumberYearLabelsTheAgeRows()
        Run(Sub()
                ' With gYear 2015 the test checks only three labels: the top row 7, the first
                ' single year at row 8, and the bottom row 48.
                gYear = 2015
                Dim g As New AxvaSpread
                NumberYear(g)
                Assert.Equal(">=2000", Cell(g, 1, 7))
                Assert.Equal("1999", Cell(g, 1, 8))
                Assert.Equal("<=1959", Cell(g, 1, 48))
            End Sub)
    End Sub

    <Fact>
    Public Sub GridTotalsAreCheckedAgainstTable23()
        ' The globals must be set before OpenCon, and the enrolment rows written before the grid
        ' check. Each level 1 to 8 gets a male count equal to the level and a female count of 10.
        Dim path = NewDatabase()
        gEmisnumber = 700100001 : gYear = 2015 : gcaptureCD = 1
        OpenCon()
        For level = 1 To 8
            cn.Execute("INSERT INTO tbl_Learner_Enrolled(NatEMIS,CaptureCD,DataYear,LevelCD,GenderCD,Quantity) VALUES (700100001,1,2015," & level & ",1," & level & ")")
            cn.Execute("INSERT INTO tbl_Learner_Enrolled(NatEMIS,CaptureCD,DataYear,LevelCD,GenderCD,Quantity) VALUES (700100001,1,2015," & level & ",2,10)")
        Next
        Run(Sub()
                Dim g As New AxvaSpread
                For level = 1 To 8
                    ' Columns 2 to 9 hold levels 1 to 8 (column = level + 1). Row 3 holds the male
                    ' counts, row 4 the female counts and row 5 their sum, so column 9 holds 8, 10
                    ' and 18.
                    g.SetText(level + 1, 3, level)
                    g.SetText(level + 1, 4, 10)
                    g.SetText(level + 1, 5, level + 10)
                Next
                Assert.True(CompareGenderTotals(g, New List(Of Integer) From {3}, 2, 1))
                Assert.True(CompareGenderTotals(g, New List(Of Integer) From {4}, 2, 2))
                Assert.True(CompareGenderTotals(g, New List(Of Integer) From {3, 4}, 2, 0, True))
                ' Row 4 holds 10 at every level, which differs from the male counts of 1 to 8, so
                ' the check must fail.
                Assert.False(CompareGenderTotals(g, New List(Of Integer) From {4}, 2, 1))
                Build23Totals()
                Assert.True(DoTotalsMatch(g, 5, 2))
                Messages.Clear()
                ' Level 8's total in row 5 becomes 0 instead of the stored 8 + 10 = 18.
                g.SetText(9, 5, 0)
                Assert.False(DoTotalsMatch(g, 5, 2))
                Assert.Equal("You cannot continue as your totals do not match those on Table 2.3", Messages.Single())
            End Sub)
    End Sub
End Class
