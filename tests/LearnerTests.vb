Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The learner menu and the learner tables, checked against table 2.3.</summary>
Public Class LearnerTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a database of its own.
    ''' </summary>
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        CaptureAlphaCentre()
    End Sub


    <Fact>
    Public Sub TheLearnerMenuOpensTable23WhichIsSavedWhenItsSubtotalsMatchAndReadBack()
        Run(Sub()
                ' App.Forms hands back the same default instance until it is disposed, and a new
                ' one afterwards. The later frmLearnerInfo2 call therefore opens a fresh screen
                ' that reloads from the database.
                Dim menu = App.Forms.frmLearnerMenu
                menu.Show()
                Click(menu, "cmdEnrolment")
                Dim f = App.Forms.frmLearnerInfo2
                Assert.True(f.Visible)
                TypeTable23(f)
                ' Level 5 (column 7) gets 2 men in row 16 against 3 in row 10, so the save must be
                ' refused with the male subtotal message and write nothing.
                TypeInto(f.gridEnrolment, 7, 16, "2")
                Messages.Clear()
                Click(f, "cmdSave")
                Assert.Equal("The SubTotal for male in table 2.4.1 + 2.4.2 must equal the male total in table 2.3.1", Messages.Single())
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_Enrolled"))
                ' The mismatch is undone. Column 10 (level 8) row 9 gets "x", and "abc" goes into
                ' column 4 row 16; the expected rows show "abc" adds no quantity and causes no
                ' error.
                TypeInto(f.gridEnrolment, 7, 16, "3")
                TypeInto(f.gridEnrolment, 10, 9, "x")
                TypeInto(f.gridEnrolment, 4, 16, "abc")
                Click(f, "cmdSave")
                ' Only four quantities above zero are expected, ordered by level then gender: 3
                ' men and 2 women for levels 1 and 5.
                Assert.Equal({3L, 2L, 3L, 2L}, Query(path, "SELECT Quantity FROM tbl_Learner_Enrolled WHERE Quantity > 0 ORDER BY LevelCD, GenderCD").Select(Function(r) r(0)))
                ' The "x" typed for level 8 is expected as the single tbl_Levels_Offered row with
                ' Answer 2.
                Assert.Equal({8}, Query(path, "SELECT LevelCD FROM tbl_Levels_Offered WHERE Answer = 2").Select(Function(r) CInt(r(0))))
                f.Dispose()
                Dim again = App.Forms.frmLearnerInfo2
                again.Show()
                Dim g = again.gridEnrolment
                ' The cells are read column by column, rows 9, 10, 11, 16, 17, 19 and 20 of
                ' columns 3 and 7, then column 10 row 9. The expected list has Nothing for the
                ' untyped rows and "X" in upper case for the cell typed as "x".
                Dim read = {3, 7}.SelectMany(Function(c) {9, 10, 11, 16, 17, 19, 20}.Select(Function(r) Cell(g, c, r))).Concat({Cell(g, 10, 9)}).ToList()
                again.Dispose()
                Assert.Equal({Nothing, "3", "2", "3", "2", Nothing, Nothing, Nothing, "3", "2", "3", "2", Nothing, Nothing, "X"}, read)
            End Sub)
    End Sub

    ''' <summary>Types table 2.3 into its screen: at levels 1 and 5 (columns 3 and 7), three men and two women, all local.</summary>
    Private Sub TypeTable23(f As frmLearnerInfo2)
        ' Each entry is "row,count": rows 10 and 16 hold 3 men and rows 11 and 17 hold 2 women,
        ' giving a table 2.3 total of 5 per level.
        For Each level In {3, 7}
            For Each c In {"10,3", "11,2", "16,3", "17,2"}
                TypeInto(f.gridEnrolment, level, CInt(c.Split(","c)(0)), c.Split(","c)(1))
            Next
        Next
    End Sub

    ''' <summary>Enters table 2.3 for the centre through its own screen.</summary>
    Private Sub EnterTable23()
        Run(Sub()
                Dim f = App.Forms.frmLearnerInfo2
                f.Show()
                TypeTable23(f)
                Click(f, "cmdSave")
                f.Dispose()
            End Sub)
    End Sub

    ''' <summary>
    ''' Opens the screen from the learner menu, types each cell ("col,row,text") and saves: when a
    ''' mismatch message is given, the first cell alone is refused with it. Then checks the saved rows
    ''' and that every cell is read back when the screen opens again.
    ''' </summary>
    Private Sub SaveAndReadBack(menuButton As String, open As Func(Of Form), gridName As String, cells As String(), sql As String, rows As Integer, Optional mismatch As String = Nothing)
        ' Table 2.3 is saved first, because each of these screens is checked against it when
        ' saving.
        EnterTable23()
        Run(Sub()
                Dim menu = App.Forms.frmLearnerMenu
                menu.Show()
                Click(menu, menuButton)
                Dim f = open()
                Assert.True(f.Visible)
                Dim grid = Find(Of AxFPSpread.AxvaSpread)(f, gridName)
                Messages.Clear()
                For Each c In cells
                    TypeCells(grid, c)
                    ' When a mismatch is expected, saving after the first cell alone must be
                    ' refused, since one cell falls short of the table 2.3 totals. The remaining
                    ' cells are typed only after that check.
                    If mismatch IsNot Nothing AndAlso c Is cells(0) Then
                        Click(f, "cmdSave")
                        Assert.Equal(mismatch, Messages.Single())
                        Assert.Empty(Query(path, sql))
                    End If
                Next
                Click(f, "cmdSave")
                ' The row count must equal the number of typed cells; on failure, the collected
                ' messages are shown.
                Assert.True(Query(path, sql).Count = rows, String.Join(" | ", Messages))
                f.Dispose()
                Dim again = open()
                again.Show()
                grid = Find(Of AxFPSpread.AxvaSpread)(again, gridName)
                ' Each "col,row,text" entry is read back from the reopened grid and compared with
                ' its typed text.
                Dim read = cells.Select(Function(c) Cell(grid, CInt(c.Split(","c)(0)), CInt(c.Split(","c)(1)))).ToList()
                again.Dispose()
                Assert.Equal(cells.Select(Function(c) c.Split(","c)(2)), read)
            End Sub)
    End Sub

    ''' <summary>Saves the screen again with non-numeric text typed into one more cell: the save fails with its error and keeps the rows saved before.</summary>
    Private Sub FailedSaveKeepsTheRows(open As Func(Of Form), gridName As String, cell As String, sql As String, rows As Integer)
        Run(Sub()
                Dim f = open()
                f.Show()
                TypeCells(Find(Of AxFPSpread.AxvaSpread)(f, gridName), cell)
                Messages.Clear()
                Click(f, "cmdSave")
                Assert.StartsWith("An error occurred in the Save Data Routine", Messages.Single())
                ' A failing save must leave the earlier rows in place rather than deleting them
                ' first.
                Assert.Equal(rows, Query(path, sql).Count)
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub RaceIsSavedOnlyWhenItsTotalsMatchTable23()
        ' At level 1 (column 3) the race cells add to 1 + 2 + 2 = 5, and at level 5 (column 7) to
        ' 3 + 2 = 5, matching the 3 men and 2 women of table 2.3. The first cell alone gives 1,
        ' hence the mismatch.
        SaveAndReadBack("cmdRace", Function() App.Forms.frmLearnerInfo2_1, "gridRace", {"3,6,1", "3,8,2", "3,7,2", "7,14,3", "7,15,2"},
                        "SELECT * FROM tbl_Learner_Race", 5, "THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
    End Sub

    <Fact>
    Public Sub MaleAgesAreSavedOnlyWhenTheyMatchTable23()
        ' Age columns are one to the left of table 2.3's: column 2 for level 1 and column 6 for
        ' level 5. Each column's men add to 3 here, while the first cell alone gives 2.
        SaveAndReadBack("cmdAge", Function() App.Forms.frmLearnerInfo3, "gridAge", {"2,7,2", "2,8,1", "6,48,3"},
                        "SELECT * FROM tbl_Learner_AgeEnrolment WHERE GenderCD = 1", 3,
                        "THE TOTALS FOR TABLE 3.2.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
    End Sub

    <Fact>
    Public Sub FemaleAgesAreSavedOnlyWhenTheyMatchTable23()
        ' The women add to 1 + 1 = 2 in column 2 and to 2 in column 6. The first cell alone gives
        ' 1.
        SaveAndReadBack("cmdAge2", Function() App.Forms.frmLearnerInfo4, "gridAge", {"2,7,1", "2,9,1", "6,7,2"},
                        "SELECT * FROM tbl_Learner_AgeEnrolment WHERE GenderCD = 2", 3,
                        "THE TOTALS FOR TABLE 3.2.2 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
        ' Row 8 is empty so far, so "abc" adds a cell without touching the three saved rows.
        FailedSaveKeepsTheRows(Function() App.Forms.frmLearnerInfo4, "gridAge", "2,8,abc", "SELECT * FROM tbl_Learner_AgeEnrolment WHERE GenderCD = 2", 3)
    End Sub

    <Fact>
    Public Sub MalePromotionsAreSavedAndReadBack()
        SaveAndReadBack("cmdPromotion", Function() App.Forms.frmLearnerInfo5, "gridpromoted", {"2,7,1", "2,48,2"},
                        "SELECT * FROM tbl_Learner_AgePromotion WHERE GenderCD = 1 AND LevelCD = 1", 2)
    End Sub

    <Fact>
    Public Sub FemalePromotionsAreSavedAndReadBack()
        SaveAndReadBack("cmdPromotion2", Function() App.Forms.frmLearnerInfo5_2, "gridpromoted", {"2,7,1", "2,48,2"},
                        "SELECT * FROM tbl_Learner_AgePromotion WHERE GenderCD = 2 AND LevelCD = 1", 2)
    End Sub

    <Fact>
    Public Sub LanguagesAreSavedOnlyWhenHomeLanguagesMatchTable23()
        ' Rows 6 and 7 of column 2 add to 5 for level 1, and each other cell holds 5 on its own.
        ' The first cell alone gives 4, short of 5.
        SaveAndReadBack("cmdLanguage", Function() App.Forms.frmLearnerInfo6, "gridHomeLang", {"2,6,4", "2,7,1", "6,18,5", "2,24,5", "6,36,5"},
                        "SELECT * FROM tbl_Learner_Language WHERE Quantity > 0", 5,
                        "THE TOTALS FOR TABLE 3.4 MUST EQUAL THE TOTAL OF GRAND TABLE 2.3")
    End Sub

    <Fact>
    Public Sub FirstTimeEnrolmentAndEmploymentAreSavedAndReadBack()
        ' The two tables are counted together through UNION ALL, since the one screen saves into
        ' both.
        SaveAndReadBack("cmdFirstTime", Function() App.Forms.frmLearnerInfo7, "gridFirstTimeEnrolment", {"2,6,1", "6,7,2", "3,13,2", "7,22,1"},
                        "SELECT LevelCD FROM tbl_Learner_FirstTime_Enrolment UNION ALL SELECT LevelCD FROM tbl_Learner_EmploymentStatus", 4)
    End Sub

    <Fact>
    Public Sub SpecialNeedsAreSavedAndReadBack()
        SaveAndReadBack("cmdSNE", Function() App.Forms.frmSNELearners, "gridSNE", {"2,6,1", "3,21,1"},
                        "SELECT * FROM tbl_Learner_Disability WHERE LevelCD = 1", 2)
        ' Saving first-time enrolment runs next, so the disability rows must survive both that
        ' save and this failed one.
        FailedSaveKeepsTheRows(Function() App.Forms.frmSNELearners, "gridSNE", "2,7,abc", "SELECT * FROM tbl_Learner_Disability WHERE LevelCD = 1", 2)
        Run(Sub()
                ' Saving first-time enrolment leaves the special-needs rows alone.
                App.Forms.frmLearnerInfo7.Show()
                Click(App.Forms.frmLearnerInfo7, "cmdSave")
                App.Forms.frmLearnerInfo7.Dispose()
                Assert.Equal(2, Query(path, "SELECT * FROM tbl_Learner_Disability").Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub SpecialNeedsAtFETLevelsAreSavedReadBackAndDefinitionsOpen()
        SaveAndReadBack("cmdSNE2", Function() App.Forms.frmSNELearners2, "gridSNE", {"2,6,1", "3,21,1"},
                        "SELECT * FROM tbl_Learner_Disability WHERE LevelCD = 5", 2)
        Run(Sub()
                Dim f = App.Forms.frmSNELearners2
                f.Show()
                Dim opened As Form = Nothing
                ' The queued action receives the dialog opened by the click, keeps it for the type
                ' check and closes it so the click returns.
                ModalActions.Enqueue(Sub(d)
                                         opened = d
                                         d.Close()
                                     End Sub)
                Click(f, "cmdDefinitions")
                Assert.IsType(Of frmLearnerInfo8)(opened)
                f.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub LearningProgrammesAreSavedAndReadBack()
        SaveAndReadBack("cmdProgrammes", Function() App.Forms.frmLearnerInfo9, "gridLearningProgramme", {"2,6,1", "3,27,2"},
                        "SELECT * FROM tbl_Learner_LearningLanguage WHERE LevelCD = 1", 2)
        FailedSaveKeepsTheRows(Function() App.Forms.frmLearnerInfo9, "gridLearningProgramme", "2,7,abc", "SELECT * FROM tbl_Learner_LearningLanguage WHERE LevelCD = 1", 2)
    End Sub

    <Fact>
    Public Sub ProgrammesAndFETProgrammesAreSavedAndReadBack()
        SaveAndReadBack("cmdFET", Function() App.Forms.frmLearner9_1, "gridLearningProgramme", {"2,6,1", "3,21,1", "2,27,2", "3,32,1"},
                        "SELECT LevelCD FROM tbl_Learner_LearningProgramme WHERE LevelCD = 1 UNION ALL SELECT LevelCD FROM tbl_Learner_FETProgrammes WHERE LevelCD = 5", 4)
    End Sub

    <Fact>
    Public Sub PlacementAndMainstreamAreSavedAndReadBack()
        SaveAndReadBack("cmdPlacement", Function() App.Forms.frmLearnerInfo10, "gridPlacement", {"3,6,1", "3,23,1", "4,28,2", "5,32,1"},
                        "SELECT Quantity FROM tbl_Learner_Placement_Test UNION ALL SELECT Quantity FROM tbl_Learner_OrdinarySchools", 4)
    End Sub

    <Fact>
    Public Sub RepeatersAreSavedAndReadBack()
        SaveAndReadBack("cmdRepeating", Function() App.Forms.frmLearnerInfo11_2, "gridRepeating", {"2,7,1", "3,24,2"},
                        "SELECT * FROM tbl_Learner_Success WHERE SuccessCD = 2", 2)
    End Sub

    <Fact>
    Public Sub NextAndPreviousFollowTheChainOfLearnerScreens()
        Run(Sub()
                ' Each entry is a function, so every call gets the current default instance of
                ' that screen. The order is the expected order of cmdNext.
                Dim chain As Func(Of Form)() = {Function() App.Forms.frmLearnerInfo2, Function() App.Forms.frmLearnerInfo2_1, Function() App.Forms.frmLearnerInfo3,
                    Function() App.Forms.frmLearnerInfo4, Function() App.Forms.frmLearnerInfo5, Function() App.Forms.frmLearnerInfo5_2, Function() App.Forms.frmLearnerInfo6,
                    Function() App.Forms.frmLearnerInfo7, Function() App.Forms.frmSNELearners, Function() App.Forms.frmSNELearners2, Function() App.Forms.frmLearnerInfo9,
                    Function() App.Forms.frmLearner9_1, Function() App.Forms.frmLearnerInfo10, Function() App.Forms.frmLearnerInfo11_2, Function() App.Forms.frmSelectEducator}
                chain(0)().Show()
                For i = 1 To chain.Length - 1
                    Click(chain(i - 1)(), "cmdNext")
                    Assert.True(chain(i)().Visible, chain(i)().Name)
                Next
                ' The last screen only ends the chain, so the backward walk starts from the
                ' second-to-last screen.
                chain(chain.Length - 1)().Dispose()
                chain(chain.Length - 2)().Show()
                ' Walks from frmLearnerInfo11_2 back to the first screen, expecting each
                ' cmdPrevious to show the screen before it.
                For i = chain.Length - 2 To 1 Step -1
                    Click(chain(i)(), "cmdPrevious")
                    Assert.True(chain(i - 1)().Visible, chain(i - 1)().Name)
                Next
                chain(0)().Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SavedTablesThatNoLongerMatchTable23WarnAsTheyOpen()
        EnterTable23()
        ' Each inserted table holds 1 at level 1 against table 2.3's 5, so each screen should warn
        ' on opening. The age rows cover both genders, so that tables 3.2.1 and 3.2.2 both warn.
        Query(path, "INSERT INTO tbl_Learner_Race(NatEMIS,CaptureCD,DataYear,LevelCD,GenderCD,RaceCD,LSEN_YN,Quantity) VALUES (700100001,1,2015,1,1,1,0,1)")
        Query(path, "INSERT INTO tbl_Learner_AgeEnrolment(NatEMIS,CaptureCD,DataYear,Age,LevelCD,GenderCD,LSEN_YN,Quantity) VALUES (700100001,1,2015,15,1,1,0,1), (700100001,1,2015,15,1,2,0,1)")
        Query(path, "INSERT INTO tbl_Learner_Language(NatEMIS,CaptureCD,DataYear,LevelCD,LanguageCD,LanguageTypeCD,LSEN_YN,Quantity) VALUES (700100001,1,2015,1,1,1,0,1)")
        Run(Sub()
                Dim screens As Func(Of Form)() = {Function() App.Forms.frmLearnerInfo2_1, Function() App.Forms.frmLearnerInfo3, Function() App.Forms.frmLearnerInfo4, Function() App.Forms.frmLearnerInfo6}
                Dim tables = {"3.1", "3.2.1", "3.2.2", "3.4"}
                For i = 0 To 3
                    Messages.Clear()
                    screens(i)().Show()
                    Assert.Equal("THE TOTALS FOR TABLE " & tables(i) & " DO NOT MATCH THE GRAND TOTAL OF TABLE 2.3", Messages.Single())
                    screens(i)().Dispose()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub LevelsWithoutTable23AreLockedInEveryRow()
        EnterTable23()
        Dim screens As Func(Of Form)() = {Function() App.Forms.frmSNELearners2, Function() App.Forms.frmSNELearners, Function() App.Forms.frmLearnerInfo9}
        Dim grids = {"gridSNE", "gridSNE", "gridLearningProgramme"}
        Run(Sub()
                ' Each screen is opened once while table 2.3 still has rows; the lock is then
                ' checked on reopening after the rows are deleted.
                For Each open In screens
                    open().Show()
                    open().Close()
                Next
            End Sub)
        Query(path, "DELETE FROM tbl_Learner_Enrolled")
        Run(Sub()
                For i = 0 To 2
                    screens(i)().Show()
                    Dim grid = Find(Of AxFPSpread.AxvaSpread)(screens(i)(), grids(i))
                    ' Column 2 row 6 is a level 1 cell; with no enrolment left, it is expected to
                    ' be locked.
                    grid.Col = 2 : grid.Row = 6
                    Assert.True(grid.Lock, grids(i))
                    screens(i)().Dispose()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnsavedChangeAsksBeforeLeaving()
        EnterTable23()
        Run(Sub()
                Dim f = App.Forms.frmLearnerInfo7
                f.Show()
                TypeInto(f.gridFirstTimeEnrolment, 2, 6, "1")
                Messages.Clear()
                ' The queued No answers the unsaved-data question, so the first cmdNext must keep
                ' the screen open.
                Answers.Enqueue(DialogResult.No)
                Click(f, "cmdNext")
                Assert.Equal("You have NOT saved your data. Are you sure you want to exit without saving?", Messages.Single())
                Assert.True(f.Visible)
                ' Clicking cmdNext again is expected to leave for the special-needs screen without
                ' saving the typed cell.
                Click(f, "cmdNext")
                Assert.True(f.IsDisposed)
                Assert.True(App.Forms.frmSNELearners.Visible)
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_FirstTime_Enrolment"))
                App.Forms.frmSNELearners.Dispose()
            End Sub)
    End Sub
End Class
