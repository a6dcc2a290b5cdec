Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The learner menu and the learner tables, checked against table 2.3.</summary>
Public Class LearnerTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        CaptureAlphaCentre()
    End Sub


    <Fact>
    Public Sub TheLearnerMenuOpensTable23WhichIsSavedWhenItsSubtotalsMatchAndReadBack()
        Run(Sub()
                Dim menu = App.Forms.frmLearnerMenu
                menu.Show()
                Click(menu, "cmdEnrolment")
                Dim f = App.Forms.frmLearnerInfo2
                Assert.True(f.Visible)
                f.gridEnrolment.SetText(3, 10, "3")
                f.gridEnrolment.SetText(3, 11, "2")
                f.gridEnrolment.SetText(3, 16, "2")
                f.gridEnrolment.SetText(3, 17, "2")
                Messages.Clear()
                Click(f, "cmdSave")
                Assert.Equal("The SubTotal for male in table 2.4.1 + 2.4.2 must equal the male total in table 2.3.1", Messages.Single())
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_Enrolled"))
                f.gridEnrolment.SetText(3, 16, "3")
                Click(f, "cmdSave")
                Assert.Equal({3L, 2L}, Query(path, "SELECT Quantity FROM tbl_Learner_Enrolled WHERE LevelCD = 1 ORDER BY GenderCD").Select(Function(r) r(0)))
                f.Dispose()
                Dim again = App.Forms.frmLearnerInfo2
                again.Show()
                Assert.Equal("3", Cell(again.gridEnrolment, 3, 10))
                again.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub RaceIsSavedOnlyWhenItsTotalsMatchTable23()
        Enrol()
        Run(Sub()
                Dim f = App.Forms.frmLearnerInfo2_1
                f.Show()
                f.gridRace.SetText(3, 6, "4") : f.gridRace.SetText(3, 7, "2")
                Messages.Clear()
                Click(f, "cmdSave")
                Assert.Equal("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3", Messages.Single())
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_Race"))
                f.gridRace.SetText(3, 6, "3")
                Click(f, "cmdSave")
                Assert.Equal(5L, Query(path, "SELECT sum(Quantity) FROM tbl_Learner_Race")(0)(0))
                f.Dispose()
                Dim again = App.Forms.frmLearnerInfo2_1
                again.Show()
                Assert.Equal({"3", "5"}, {Cell(again.gridRace, 3, 6), Cell(again.gridRace, 3, 16)})
                again.Dispose()
            End Sub)
    End Sub

    ''' <summary>Table 2.3's control totals: three men and two women at each level given.</summary>
    Private Sub Enrol(ParamArray levels As Integer())
        For Each level In If(levels.Length = 0, {1}, levels)
            For Each row In {",1,3", ",2,2"}
                cn.Execute("INSERT INTO tbl_Learner_Enrolled(NatEMIS,ProvinceCD,CaptureCD,DataYear,LevelCD,GenderCD,Quantity) VALUES (700100001,7,1,2015," & level & row & ")")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens the screen from the learner menu, types each cell ("col,row,text") and saves: when a
    ''' mismatch message is given, the first cell alone is refused with it. Then checks the saved rows
    ''' and that the first cell is read back when the screen opens again.
    ''' </summary>
    Private Sub SaveAndReadBack(menuButton As String, open As Func(Of Form), gridName As String, cells As String(), sql As String, rows As Integer, Optional mismatch As String = Nothing)
        Run(Sub()
                Dim menu = App.Forms.frmLearnerMenu
                menu.Show()
                Click(menu, menuButton)
                Dim f = open()
                Assert.True(f.Visible)
                Dim grid = Find(Of AxFPSpread.AxvaSpread)(f, gridName)
                Messages.Clear()
                For Each c In cells
                    Dim p = c.Split(","c)
                    TypeInto(grid, CInt(p(0)), CInt(p(1)), p(2))
                    If mismatch IsNot Nothing AndAlso c Is cells(0) Then
                        Click(f, "cmdSave")
                        Assert.Equal(mismatch, Messages.Single())
                        Assert.Empty(Query(path, sql))
                    End If
                Next
                Click(f, "cmdSave")
                Assert.True(Query(path, sql).Count = rows, String.Join(" | ", Messages))
                f.Dispose()
                Dim again = open()
                again.Show()
                Dim first = cells(0).Split(","c)
                Assert.Equal(first(2), Cell(Find(Of AxFPSpread.AxvaSpread)(again, gridName), CInt(first(0)), CInt(first(1))))
                again.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub MaleAgesAreSavedOnlyWhenTheyMatchTable23()
        Enrol()
        SaveAndReadBack("cmdAge", Function() App.Forms.frmLearnerInfo3, "gridAge", {"2,7,2", "2,8,1"},
                        "SELECT * FROM tbl_Learner_AgeEnrolment WHERE GenderCD = 1 AND LevelCD = 1 AND Age IN (15, 16)", 2,
                        "THE TOTALS FOR TABLE 3.2.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
    End Sub

    <Fact>
    Public Sub FemaleAgesAreSavedOnlyWhenTheyMatchTable23()
        Enrol()
        SaveAndReadBack("cmdAge2", Function() App.Forms.frmLearnerInfo4, "gridAge", {"2,7,1", "2,9,1"},
                        "SELECT * FROM tbl_Learner_AgeEnrolment WHERE GenderCD = 2 AND LevelCD = 1 AND Age IN (15, 17)", 2,
                        "THE TOTALS FOR TABLE 3.2.2 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3")
    End Sub

    <Fact>
    Public Sub MalePromotionsAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdPromotion", Function() App.Forms.frmLearnerInfo5, "gridpromoted", {"2,7,1"},
                        "SELECT * FROM tbl_Learner_AgePromotion WHERE GenderCD = 1 AND LevelCD = 1 AND Age = 15", 1)
    End Sub

    <Fact>
    Public Sub FemalePromotionsAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdPromotion2", Function() App.Forms.frmLearnerInfo5_2, "gridpromoted", {"2,7,1"},
                        "SELECT * FROM tbl_Learner_AgePromotion WHERE GenderCD = 2 AND LevelCD = 1 AND Age = 15", 1)
    End Sub

    <Fact>
    Public Sub LanguagesAreSavedOnlyWhenHomeLanguagesMatchTable23()
        Enrol()
        SaveAndReadBack("cmdLanguage", Function() App.Forms.frmLearnerInfo6, "gridHomeLang", {"2,6,4", "2,7,1", "2,24,5"},
                        "SELECT * FROM tbl_Learner_Language WHERE Quantity > 0", 3,
                        "THE TOTALS FOR TABLE 3.4 MUST EQUAL THE TOTAL OF GRAND TABLE 2.3")
    End Sub

    <Fact>
    Public Sub FirstTimeEnrolmentAndEmploymentAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdFirstTime", Function() App.Forms.frmLearnerInfo7, "gridFirstTimeEnrolment", {"2,6,1", "3,13,2"},
                        "SELECT Quantity FROM tbl_Learner_FirstTime_Enrolment UNION ALL SELECT Quantity FROM tbl_Learner_EmploymentStatus", 2)
    End Sub

    <Fact>
    Public Sub SpecialNeedsAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdSNE", Function() App.Forms.frmSNELearners, "gridSNE", {"2,6,1"},
                        "SELECT * FROM tbl_Learner_Disability WHERE LevelCD = 1", 1)
    End Sub

    <Fact>
    Public Sub SpecialNeedsAtFETLevelsAreSavedReadBackAndDefinitionsOpen()
        Enrol(1, 5)
        SaveAndReadBack("cmdSNE2", Function() App.Forms.frmSNELearners2, "gridSNE", {"2,6,1"},
                        "SELECT * FROM tbl_Learner_Disability WHERE LevelCD = 5", 1)
        Run(Sub()
                Dim f = App.Forms.frmSNELearners2
                f.Show()
                Dim opened As Form = Nothing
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
        Enrol()
        SaveAndReadBack("cmdProgrammes", Function() App.Forms.frmLearnerInfo9, "gridLearningProgramme", {"2,6,1"},
                        "SELECT * FROM tbl_Learner_LearningLanguage WHERE LevelCD = 1", 1)
    End Sub

    <Fact>
    Public Sub ProgrammesAndFETProgrammesAreSavedAndReadBack()
        Enrol(1, 5)
        SaveAndReadBack("cmdFET", Function() App.Forms.frmLearner9_1, "gridLearningProgramme", {"2,6,1", "2,27,2"},
                        "SELECT Quantity FROM tbl_Learner_LearningProgramme UNION ALL SELECT Quantity FROM tbl_Learner_FETProgrammes WHERE LevelCD = 5", 2)
    End Sub

    <Fact>
    Public Sub PlacementAndMainstreamAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdPlacement", Function() App.Forms.frmLearnerInfo10, "gridPlacement", {"3,6,1", "4,28,2"},
                        "SELECT Quantity FROM tbl_Learner_Placement_Test UNION ALL SELECT Quantity FROM tbl_Learner_OrdinarySchools", 2)
    End Sub

    <Fact>
    Public Sub RepeatersAreSavedAndReadBack()
        Enrol()
        SaveAndReadBack("cmdRepeating", Function() App.Forms.frmLearnerInfo11_2, "gridRepeating", {"2,7,1"},
                        "SELECT * FROM tbl_Learner_Success WHERE SuccessCD = 2", 1)
    End Sub
    <Fact>
    Public Sub NextAndPreviousFollowTheChainOfLearnerScreens()
        Run(Sub()
                Dim chain As Func(Of Form)() = {Function() App.Forms.frmLearnerInfo2, Function() App.Forms.frmLearnerInfo2_1, Function() App.Forms.frmLearnerInfo3,
                    Function() App.Forms.frmLearnerInfo4, Function() App.Forms.frmLearnerInfo5, Function() App.Forms.frmLearnerInfo5_2, Function() App.Forms.frmLearnerInfo6,
                    Function() App.Forms.frmLearnerInfo7, Function() App.Forms.frmSNELearners, Function() App.Forms.frmSNELearners2, Function() App.Forms.frmLearnerInfo9,
                    Function() App.Forms.frmLearner9_1, Function() App.Forms.frmLearnerInfo10, Function() App.Forms.frmLearnerInfo11_2, Function() App.Forms.frmSelectEducator}
                chain(0)().Show()
                For i = 1 To chain.Length - 1
                    Click(chain(i - 1)(), "cmdNext")
                    Assert.True(chain(i)().Visible, chain(i)().Name)
                Next
                chain(chain.Length - 1)().Dispose()
                chain(chain.Length - 2)().Show()
                For i = chain.Length - 2 To 1 Step -1
                    Click(chain(i)(), "cmdPrevious")
                    Assert.True(chain(i - 1)().Visible, chain(i - 1)().Name)
                Next
                chain(0)().Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AnUnsavedChangeAsksBeforeLeaving()
        Enrol()
        Run(Sub()
                Dim f = App.Forms.frmLearnerInfo7
                f.Show()
                TypeInto(f.gridFirstTimeEnrolment, 2, 6, "1")
                Messages.Clear()
                Answers.Enqueue(DialogResult.No)
                Click(f, "cmdNext")
                Assert.Equal("You have NOT saved your data. Are you sure you want to exit without saving?", Messages.Single())
                Assert.True(f.Visible)
                Click(f, "cmdNext")
                Assert.True(f.IsDisposed)
                Assert.True(App.Forms.frmSNELearners.Visible)
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_FirstTime_Enrolment"))
                App.Forms.frmSNELearners.Dispose()
            End Sub)
    End Sub
End Class
