Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The educator section.</summary>
Public Class EducatorTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        CaptureAlphaCentre()
    End Sub


    <Fact>
    Public Sub AnEducatorIsAddedByIDSavedListedAndAKnownIDOpensForEditing()
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                Messages.Clear()
                Answers.Enqueue(DialogResult.Cancel)
                Click(list, "cmdAddNew")
                Assert.Equal("You must enter an ID number to continue", Messages.Single())
                Answers.Enqueue("8001015009087")
                Click(list, "cmdAddNew")
                Dim data = App.Forms.frmEducatorData
                Assert.True(data.Visible)
                Dim g = data.gridgeneral
                Click(data, "cmdSave")
                Assert.Equal("Please answer question 4.9", Messages.Last())
                For Each c In {"9,8", "2,8", "9,12", "9,3", "9,14", "9,21", "9,15", "9,18", "9,19", "9,20", "9,22"}
                    Dim p = c.Split(","c)
                    g.SetText(CInt(p(0)), CInt(p(1)), "1")
                Next
                g.SetText(2, 4, "Mr") : g.SetText(8, 4, "Dlamini") : g.SetText(4, 4, "S") : g.SetText(2, 12, "1980-01-01") : g.SetText(2, 10, "8001015009087") : g.SetText(5, 9, "South Africa")
                Click(data, "cmdSave")
                Assert.True(Query(path, "SELECT * FROM tbl_Educator_Information").Count = 1, String.Join(" | ", Messages))
                Assert.Equal({"Dlamini", "8001015009087"}, Query(path, "SELECT Surname, IDNumber FROM tbl_Educator_Information WHERE NatEMIS = 700100001").Single().Cast(Of String)())
                data.Dispose()
                list.Dispose()
                Dim again = App.Forms.frmSelectEducator
                again.Show()
                Assert.Contains("8001015009087", Enumerable.Range(1, 5).Select(Function(r) Cell(again.gridEducator, 2, r)))
                Answers.Enqueue("8001015009087")
                Click(again, "cmdAddNew")
                Assert.Equal("Dlamini", Cell(App.Forms.frmEducatorData.gridgeneral, 8, 4))
                App.Forms.frmEducatorData.Dispose()
                again.Dispose()
            End Sub)
    End Sub

    Private Sub AddEducator(id As String, surname As String)
        cn.Execute("INSERT INTO tbl_Educator_Information(NatEMIS,ProvinceCD,DataYear,IDNumber,Title,Surname,Initials,PersalNo,DateOfBirth,GenderCD,RaceCD,HomeLanguageCD,Citizenship,DisabilityCD,Category,ActualCategoryCD,AppointmentDurationCD,NatureOfAppointmentCD,RemunerationCD,ICTUsage,ActiveStatus) " &
                   "VALUES (700100001,7,2015,'" & id & "','Mr','" & surname & "','S',0,'1980-01-01',1,1,1,1,1,1,1,1,1,1,1,1)")
        cn.Execute("INSERT INTO tbl_Educator_Training(NatEMIS,IDNumber,CaptureCD,DataYear,CourseName,CourseHours) VALUES (700100001,'" & id & "',1,2015,'First Aid',8)")
        cn.Execute("INSERT INTO tbl_Educator_QualificationTypes(NatEMIS,IDNumber,DataYear,QualificationCD) VALUES (700100001,'" & id & "',2015,30)")
    End Sub

    <Fact>
    Public Sub AnEducatorIsEditedWithTrainingAndNextOpensTheSubjectMajors()
        AddEducator("8001015009087", "Dlamini")
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                list.gridEducator.SetActiveCell(1, 1)
                Click(list, "cmdEdit")
                Dim data = App.Forms.frmEducatorData
                Assert.Equal({"Dlamini", "First Aid"}, {Cell(data.gridgeneral, 8, 4), Cell(data.gridgeneral, 2, 28)})
                data.gridgeneral.SetText(8, 4, "Mokoena") : data.gridgeneral.SetText(2, 29, "Literacy")
                Messages.Clear()
                Click(data, "cmdSave")
                Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
                Assert.Equal("Mokoena", Query(path, "SELECT Surname FROM tbl_Educator_Information").Single()(0))
                Assert.Equal({"First Aid", "Literacy"}, Query(path, "SELECT CourseName FROM tbl_Educator_Training ORDER BY CourseName").Select(Function(r) r(0)))
                Click(data, "cmdNext")
                Dim majors = App.Forms.frmEducatorSubjectMajor
                majors.gridQual.SetText(3, 7, "1")
                Click(majors, "cmdSave")
                majors.Dispose()
                Assert.Single(Query(path, "SELECT * FROM tbl_Educator_QualificationTypes WHERE QualificationCD = 1 AND IDNumber = '8001015009087'"))
                list.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateIDRefusesAnIDInUseAndReKeysTheEducatorsRows()
        AddEducator("8001015009087", "Dlamini")
        AddEducator("7502025009088", "Naidoo")
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                list.gridEducator.SetActiveCell(1, 1)
                Messages.Clear()
                Answers.Enqueue("7502025009088")
                Click(list, "cmdUpdateID")
                Assert.Equal("This ID number already exists, please enter a different ID number to continue", Messages.Single())
                Answers.Enqueue("8001015009999")
                Click(list, "cmdUpdateID")
                For Each table In {"tbl_Educator_Information", "tbl_Educator_Training", "tbl_Educator_QualificationTypes"}
                    Assert.Single(Query(path, "SELECT * FROM " & table & " WHERE IDNumber = '8001015009999'"))
                Next
                Assert.Equal("8001015009999", Cell(list.gridEducator, 2, 1))
                list.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ADeletedEducatorIsListedAsInactivePrintedRestoredAndDeletedForGood()
        AddEducator("8001015009087", "Dlamini")
        IO.File.Delete(AxFPSpread.PrinterStandIn.OutputFile)
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                Click(list, "cmdPrint")
                Assert.Contains("S  Dlamini" & vbTab & "8001015009087", IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile))
                list.gridEducator.SetActiveCell(1, 1)
                Answers.Enqueue(DialogResult.No)
                Click(list, "cmdDelete")
                Assert.Equal(True, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                Click(list, "cmdDelete")
                Assert.Equal(False, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                Assert.Null(Cell(list.gridEducator, 2, 1))
                Click(list, "cmdRestore")
                Dim inactive = App.Forms.frmInactiveEducators
                Assert.Equal("8001015009087", Cell(inactive.gridEducator, 2, 1))
                Click(inactive, "cmdPrint")
                Assert.Equal(2, IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile).Split({"S  Dlamini"}, StringSplitOptions.None).Length - 1)
                Tick(inactive.gridEducator, 5, 1)
                Tick(inactive.gridEducator, 4, 1)
                Assert.Equal("0", Cell(inactive.gridEducator, 5, 1))
                Click(inactive, "cmdRestore")
                Assert.Equal(True, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                Assert.Equal("8001015009087", Cell(list.gridEducator, 2, 1))
                Click(list, "cmdDelete")
                inactive.GetEducators()
                Tick(inactive.gridEducator, 5, 1)
                Messages.Clear()
                Click(inactive, "cmdDelete")
                Assert.Equal(2, Messages.Count)
                Assert.Empty(Query(path, "SELECT * FROM tbl_Educator_Information"))
                Assert.Empty(Query(path, "SELECT * FROM tbl_Educator_Training"))
                inactive.Dispose()
                list.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SubjectMajorsAndQualificationsAreSavedAndReadBack()
        AddEducator("8001015009087", "Dlamini")
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                list.gridEducator.SetActiveCell(1, 1)
                Click(list, "cmdSpecialisation")
                Dim majors = App.Forms.frmEducatorSubjectMajor
                majors.gridQual.SetText(3, 3, "12")
                majors.gridQual.SetText(3, 12, "1")
                Click(majors, "cmdSave")
                Click(majors, "cmdNext")
                Dim quals = App.Forms.frmEducatorQualification
                Assert.Equal("1", Cell(quals.gridQual, 3, 5))
                quals.gridQual.SetText(3, 5, "")
                quals.gridQual.SetText(3, 18, "1")
                Click(quals, "cmdSave")
                quals.Dispose()
                Assert.Equal({5S, 42S}, Query(path, "SELECT QualificationCD FROM tbl_Educator_QualificationTypes ORDER BY QualificationCD").Select(Function(r) r(0)))
                Assert.Equal(12.0, Query(path, "SELECT QualificationCategory FROM tbl_Educator_Information").Single()(0))
                Click(list, "cmdSpecialisation")
                Assert.Equal({"1", "12"}, {Cell(App.Forms.frmEducatorSubjectMajor.gridQual, 3, 12), Cell(App.Forms.frmEducatorSubjectMajor.gridQual, 3, 3)})
                App.Forms.frmEducatorSubjectMajor.Dispose()
                list.Dispose()
            End Sub)
    End Sub
End Class
