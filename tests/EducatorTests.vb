Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The educator section.</summary>
Public Class EducatorTests
    ''' <summary>
    ''' Each test instance gets its own database, and Query reads it through this path.
    ''' </summary>
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        ' The educators added below belong to NatEMIS 700100001, and the queries check against
        ' that centre.
        CaptureAlphaCentre()
    End Sub


    <Fact>
    Public Sub AnEducatorIsAddedByIDThroughItsCellsListedAndAKnownIDOpensForEditing()
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                Messages.Clear()
                ' Cancelling the ID prompt stops Add New with the message below.
                Answers.Enqueue(DialogResult.Cancel)
                Click(list, "cmdAddNew")
                Assert.Equal("You must enter an ID number to continue", Messages.Single())
                AddEducator(list, "8001015009087", "Dlamini")
                ' AddEducator's first Save, made before any answers are typed, adds only the
                ' question 4.9 prompt.
                Assert.Equal({"You must enter an ID number to continue", "Please answer question 4.9"}, Messages)
                Assert.Equal({"Dlamini", "8001015009087"}, Query(path, "SELECT Surname, IDNumber FROM tbl_Educator_Information WHERE NatEMIS = 700100001").Single().Cast(Of String)())
                Assert.Equal("8001015009087", Cell(list.gridEducator, 2, 1))
                ' Add New with an ID already on file opens frmEducatorData with that educator
                ' loaded, surname included.
                Answers.Enqueue("8001015009087")
                Click(list, "cmdAddNew")
                Assert.Equal("Dlamini", Cell(App.Forms.frmEducatorData.gridgeneral, 8, 4))
                App.Forms.frmEducatorData.Dispose()
                list.Dispose()
            End Sub)
    End Sub

    ''' <summary>Adds an educator as a new user does: Add New with the ID, a Save that asks for the answers, the answers and a training line typed into frmEducatorData's cells, Save, back to the list.</summary>
    Private Sub AddEducator(list As frmSelectEducator, id As String, surname As String)
        ' The queued answer supplies the ID when Add New asks for it.
        Answers.Enqueue(id)
        Click(list, "cmdAddNew")
        Dim g = App.Forms.frmEducatorData.gridgeneral
        ' This save comes before any answers are typed, so it raises the prompt and nothing is
        ' stored yet.
        Click(App.Forms.frmEducatorData, "cmdSave")
        ' Each entry is a column,row pair, and every listed cell gets the answer "1".
        For Each c In {"9,8", "2,8", "9,12", "9,3", "9,14", "9,21", "9,15", "9,18", "9,19", "9,20", "9,22"}
            Dim p = c.Split(","c)
            TypeInto(g, CInt(p(0)), CInt(p(1)), "1")
        Next
        ' Row 28 holds the first training line; the edit test later adds a second on row 29.
        TypeInto(g, 2, 4, "Mr") : TypeInto(g, 8, 4, surname) : TypeInto(g, 4, 4, "S") : TypeInto(g, 2, 12, "1980-01-01") : TypeInto(g, 2, 28, "First Aid")
        Click(App.Forms.frmEducatorData, "cmdSave")
        ' Previous returns to the list, which then shows the new educator.
        Click(App.Forms.frmEducatorData, "cmdPrevious")
    End Sub

    <Fact>
    Public Sub AnEducatorIsEditedWithTrainingAndNextOpensTheSubjectMajors()
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                AddEducator(list, "8001015009087", "Dlamini")
                list.gridEducator.SetActiveCell(1, 1)
                Click(list, "cmdEdit")
                Dim data = App.Forms.frmEducatorData
                Assert.Equal({"Dlamini", "First Aid"}, {Cell(data.gridgeneral, 8, 4), Cell(data.gridgeneral, 2, 28)})
                ' The surname changes and row 29 adds a second training course. The save must
                ' raise no message, and the joined text shows any message that does appear.
                TypeCells(data.gridgeneral, "8,4,Mokoena", "2,29,Literacy", "7,29,ten")
                Messages.Clear()
                Click(data, "cmdSave")
                Assert.True(Messages.Count = 0, String.Join(" | ", Messages))
                Assert.Equal("Mokoena", Query(path, "SELECT Surname FROM tbl_Educator_Information").Single()(0))
                ' Both the old and the new course are stored.
                Assert.Equal({"First Aid", "Literacy"}, Query(path, "SELECT CourseName FROM tbl_Educator_Training ORDER BY CourseName").Select(Function(r) r(0)))
                ' Next moves on to the subject majors. A "1" in column 3, row 7 saves a
                ' qualification-type row with code 1 for this ID.
                Click(data, "cmdNext")
                Dim majors = App.Forms.frmEducatorSubjectMajor
                TypeInto(majors.gridQual, 3, 7, "1")
                Click(majors, "cmdSave")
                majors.Dispose()
                Assert.Single(Query(path, "SELECT * FROM tbl_Educator_QualificationTypes WHERE QualificationCD = 1 AND IDNumber = '8001015009087'"))
                list.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateIDRefusesAnIDInUseAndReKeysTheEducatorsRows()
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                AddEducator(list, "8001015009087", "Dlamini")
                AddEducator(list, "7502025009088", "Naidoo")
                list.gridEducator.SetActiveCell(1, 1)
                ' With a qualification row in place, the ID change has three tables to re-key.
                Click(list, "cmdQualifications")
                TypeInto(App.Forms.frmEducatorQualification.gridQual, 3, 5, "1")
                Click(App.Forms.frmEducatorQualification, "cmdSave")
                App.Forms.frmEducatorQualification.Dispose()
                Messages.Clear()
                ' An ID that another educator already holds is refused, while an unused ID moves
                ' the educator's rows in all three tables.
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
        ' The print output file is cleared first so the counts below start from nothing.
        IO.File.Delete(AxFPSpread.PrinterStandIn.OutputFile)
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                AddEducator(list, "8001015009087", "Dlamini")
                Click(list, "cmdPrint")
                ' The printed line holds the initial, the surname, a tab and the ID.
                Assert.Contains("S  Dlamini" & vbTab & "8001015009087", IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile))
                list.gridEducator.SetActiveCell(1, 1)
                Click(list, "cmdEdit")
                App.Forms.frmEducatorData.Close()
                ' Answering No to the delete prompt leaves ActiveStatus True.
                Answers.Enqueue(DialogResult.No)
                Click(list, "cmdDelete")
                Assert.Equal(True, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                ' The second Delete, with no queued answer, marks the educator inactive and drops
                ' them from the active list.
                Click(list, "cmdDelete")
                Assert.Equal(False, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                Assert.Null(Cell(list.gridEducator, 2, 1))
                Click(list, "cmdRestore")
                Dim inactive = App.Forms.frmInactiveEducators
                Assert.Equal("8001015009087", Cell(inactive.gridEducator, 2, 1))
                Click(inactive, "cmdPrint")
                ' Printing again adds the line a second time, so the output now holds it twice.
                Assert.Equal(2, IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile).Split({"S  Dlamini"}, StringSplitOptions.None).Length - 1)
                ' Ticking column 4 after column 5 clears column 5, so only one of the two may be
                ' ticked at a time.
                Tick(inactive.gridEducator, 5, 1)
                Tick(inactive.gridEducator, 4, 1)
                Assert.Equal("0", Cell(inactive.gridEducator, 5, 1))
                Click(inactive, "cmdRestore")
                Assert.Equal(True, Query(path, "SELECT ActiveStatus FROM tbl_Educator_Information").Single()(0))
                Assert.Equal("8001015009087", Cell(list.gridEducator, 2, 1))
                ' The educator is deleted again and GetEducators refreshes the inactive list.
                ' Column 5 is then ticked, and this Delete removes the educator for good after two
                ' messages, training rows included.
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
    Public Sub SubjectMajorsAndQualificationsOfAPassportNumberAreSavedAndReadBackAndARefusedCategoryKeepsTheMajors()
        Run(Sub()
                Dim list = App.Forms.frmSelectEducator
                list.Show()
                ' A non-numeric, passport-style ID must work in every table as an ID number does.
                AddEducator(list, "A1234567", "Dlamini")
                list.gridEducator.SetActiveCell(1, 1)
                Click(list, "cmdSpecialisation")
                Dim majors = App.Forms.frmEducatorSubjectMajor
                ' Column 3 takes 12 in row 3 (the qualification category) and "1" in row 12.
                TypeInto(majors.gridQual, 3, 3, "12")
                TypeInto(majors.gridQual, 3, 12, "1")
                Click(majors, "cmdSave")
                Click(majors, "cmdNext")
                Dim quals = App.Forms.frmEducatorQualification
                TypeInto(quals.gridQual, 3, 18, "1")
                Click(quals, "cmdSave")
                quals.Dispose()
                ' Saving both screens leaves exactly two qualification-type rows, codes 5 and 42,
                ' read back as Short.
                Assert.Equal({5S, 42S}, Query(path, "SELECT QualificationCD FROM tbl_Educator_QualificationTypes ORDER BY QualificationCD").Select(Function(r) r(0)))
                ' The category is stored on the educator row and reads back as a Double.
                Assert.Equal(12.0, Query(path, "SELECT QualificationCategory FROM tbl_Educator_Information").Single()(0))
                Click(list, "cmdSpecialisation")
                majors = App.Forms.frmEducatorSubjectMajor
                ' Reopening the screen reads back both saved cells.
                Assert.Equal({"1", "12"}, {Cell(majors.gridQual, 3, 12), Cell(majors.gridQual, 3, 3)})
                ' 9 lies outside the accepted range of 10 to 14. The save is refused, and the
                ' stored qualification rows stay as they were.
                TypeInto(majors.gridQual, 3, 3, "9")
                Messages.Clear()
                Click(majors, "cmdSave")
                Assert.Equal("Please Insert a value for qualification category from a range of 10 to 14 to continue", Messages.Single())
                Assert.Equal({5S, 42S}, Query(path, "SELECT QualificationCD FROM tbl_Educator_QualificationTypes ORDER BY QualificationCD").Select(Function(r) r(0)))
                majors.Dispose()
                Click(list, "cmdQualifications")
                quals = App.Forms.frmEducatorQualification
                ' The qualifications screen reads the tick back, and the third column of its inner
                ' DataGridView is headed "3".
                Assert.Equal({"1", "3"}, {Cell(quals.gridQual, 3, 18), quals.gridQual.Controls.OfType(Of DataGridView).Single().Columns(2).HeaderText})
                quals.Dispose()
                list.Dispose()
            End Sub)
    End Sub
End Class
