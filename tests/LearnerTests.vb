Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The learner menu and the learner tables, checked against table 2.3.</summary>
Public Class LearnerTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        gProvCD = 7 : gYear = 2015 : gcaptureCD = 1 : g_user = "Administrator" : g_usercode = 1
        gEmisnumber = 700100001
        OpenCon()
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
    End Sub


    <Fact>
    Public Sub TheLearnerMenuOpensTable23WhichIsSavedAndReadBack()
        Run(Sub()
                Dim menu = App.Forms.frmLearnerMenu
                menu.Show()
                Click(menu, "cmdEnrolment")
                Dim f = App.Forms.frmLearnerInfo2
                Assert.True(f.Visible)
                f.gridEnrolment.SetText(3, 10, "3")
                f.gridEnrolment.SetText(3, 11, "2")
                f.gridEnrolment.SetText(3, 16, "3")
                f.gridEnrolment.SetText(3, 17, "2")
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
        For Each row In {"1,1,3", "1,2,2"}
            cn.Execute("INSERT INTO tbl_Learner_Enrolled(NatEMIS,ProvinceCD,CaptureCD,DataYear,LevelCD,GenderCD,Quantity) VALUES (700100001,7,1,2015," & row & ")")
        Next
        Run(Sub()
                Dim f = App.Forms.frmLearnerInfo2_1
                f.Show()
                f.gridRace.SetText(3, 6, "4") : f.gridRace.SetText(3, 7, "2") : f.gridRace.SetText(3, 16, "6")
                Messages.Clear()
                Click(f, "cmdSave")
                Assert.Equal("THE TOTALS FOR TABLE 3.1 MUST EQUAL THE GRAND TOTAL OF TABLE 2.3", Messages.Single())
                Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_Race"))
                f.gridRace.SetText(3, 6, "3") : f.gridRace.SetText(3, 16, "5")
                Click(f, "cmdSave")
                Assert.Equal(5L, Query(path, "SELECT sum(Quantity) FROM tbl_Learner_Race")(0)(0))
                f.Dispose()
                Dim again = App.Forms.frmLearnerInfo2_1
                again.Show()
                Assert.Equal("3", Cell(again.gridRace, 3, 6))
                again.Dispose()
            End Sub)
    End Sub
End Class
