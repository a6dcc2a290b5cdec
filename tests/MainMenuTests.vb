Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The main menu's centre list, a new centre, general information and staff.</summary>
Public Class MainMenuTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        ' The globals and the open connection are needed before any screen opens. Two centres are
        ' in province 7, the current province, and one is in province 1.
        gProvCD = 7 : gprovince = "Gauteng" : gYear = 2015 : gcaptureCD = 1 : g_user = "Administrator" : g_usercode = 1
        OpenCon()
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700200002,7,'Beta Centre')")
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (100300003,1,'Cape Centre')")
    End Sub

    ''' <summary>
    ''' Collects column 2 of each grid row from row 1 onwards, skipping rows where GetText returns
    ''' False.
    ''' </summary>
    Private Shared Function ListedEmis(menu As frmSelectSchool) As List(Of String)
        Dim result As New List(Of String)
        For row = 1 To menu.gridSchools.MaxRows
            Dim v As Object = Nothing
            If menu.gridSchools.GetText(2, row, v) Then result.Add(CStr(v))
        Next
        Return result
    End Function

    <Fact>
    Public Sub TheCentreListIsSearchedByEmisAndNameAndShowsAll()
        Run(Sub()
                Dim menu = App.Forms.frmSelectSchool
                menu.Show()
                ' Only the two province 7 centres are listed at first.
                Assert.Equal({"700100001", "700200002"}, ListedEmis(menu))
                ' An EMIS search on "7002" keeps only the Beta centre.
                menu.txtSearch.Text = "7002"
                Click(menu, "cmdSearch")
                Assert.Equal({"700200002"}, ListedEmis(menu))
                menu.optName.Checked = True
                ' A name search finds the province 1 centre, so this search is not limited to the
                ' current province.
                menu.txtSearch.Text = "Cape"
                Click(menu, "cmdSearch")
                Assert.Equal({"100300003"}, ListedEmis(menu))
                menu.optAll.Checked = True
                Assert.Equal({"700100001", "700200002"}, ListedEmis(menu))
                Messages.Clear()
                ' By this click the search box is expected to be empty, as the first expected
                ' message shows. Name search then rejects "123", and EMIS search rejects "abc".
                menu.optName.Checked = True
                Click(menu, "cmdSearch")
                menu.txtSearch.Text = "123"
                Click(menu, "cmdSearch")
                menu.optEMIS.Checked = True
                menu.txtSearch.Text = "abc"
                Click(menu, "cmdSearch")
                Assert.Equal({"Please enter the search text", "Please enter a centre name", "Please enter a valid EMIS number"}, Messages)
                menu.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ANewCentreIsCapturedOnBothGeneralInformationPagesListedAndReadBack()
        Run(Sub()
                Dim menu = App.Forms.frmSelectSchool
                menu.Show()
                Messages.Clear()
                ' The queued answers go to the EMIS prompt: the five-digit "12345" is refused with
                ' a message, while "700300003" opens general information.
                Answers.Enqueue("12345")
                Click(menu, "cmdNew")
                Assert.StartsWith("The EMIS number that you you entered is incorrect.", Messages.Single())
                Answers.Enqueue("700300003")
                Click(menu, "cmdNew")
                Dim general = App.Forms.frmGeneralInfo1
                Dim g = general.gridCentre
                TypeInto(g, 3, 4, "Gamma Centre") : TypeInto(g, 5, 7, "X") : TypeInto(g, 3, 13, "North")
                TypeInto(g, 3, 28, "Pretoria") : TypeInto(g, 3, 37, "gamma@example.org")
                Messages.Clear()
                Click(general, "cmdSave")
                ' The save is refused until column 8 row 28 is filled, the last cell typed before
                ' the next save.
                Assert.Equal("You must complete the physical address of the centre before you can save your data.", Messages.Single())
                TypeInto(g, 8, 28, "0001")
                Click(general, "cmdSave")
                Dim row = Query(path, "SELECT Centres_Name, AccommodationType, Region, Physical_Town, Email FROM tbl_General_Information WHERE NatEMIS = 700300003").Single()
                ' The "X" typed in column 5 row 7 is stored as AccommodationType 2.
                Assert.Equal({"Gamma Centre", "2", "North", "Pretoria", "gamma@example.org"}, row.Select(Function(v) CStr(v)))
                Click(general, "cmdNext")
                Dim page2 = App.Forms.frmGeneralInfo2
                Dim t = page2.gridTimes
                ' Each entry is "col,row,text". In "9,8,7,5" the text is "7,5", which is later
                ' saved as HoursOperational and read back.
                TypeCells(t, "6,3,1", "3,5,1", "6,5,2", "9,5,1", "9,7,5", "9,8,7,5", "9,9,2", "9,17,y", "9,25,1", "3,25,Church council", "4,14,150", "6,29,28.1", "6,30,-40")
                Messages.Clear()
                ' The "y" typed in column 9 row 17 is expected to show as "2" right away.
                Assert.Equal("2", Cell(t, 9, 17))
                Click(page2, "cmdSave")
                ' Latitude -40 is outside -35 to -22, so nothing is saved. The later -25.7 is
                ' accepted and stored as a number.
                Assert.Equal("Latitude value must be between -35 and -22", Messages.Single())
                Assert.Empty(Query(path, "SELECT * FROM tbl_Duration_Operational"))
                TypeInto(t, 6, 30, "-25.7")
                Click(page2, "cmdSave")
                Assert.Equal({5.0, "7,5"}, Query(path, "SELECT DaysOperational, HoursOperational FROM tbl_Duration_Operational WHERE NatEMIS = 700300003").Single())
                Assert.Equal(-25.7, Query(path, "SELECT Latitude FROM tbl_General_Information WHERE NatEMIS = 700300003").Single()(0))
                Click(page2, "cmdMenu")
                ' Clearing and setting optAll again rebuilds the list, so the newly saved centre
                ' appears.
                menu.optAll.Checked = False
                menu.optAll.Checked = True
                Assert.Contains("700300003", ListedEmis(menu))
                App.Forms.frmGeneralInfo1.Show()
                Assert.Equal({"Gamma Centre", "X", "0001"}, {Cell(App.Forms.frmGeneralInfo1.gridCentre, 3, 4), Cell(App.Forms.frmGeneralInfo1.gridCentre, 5, 7), Cell(App.Forms.frmGeneralInfo1.gridCentre, 8, 28)})
                App.Forms.frmGeneralInfo1.Dispose()
                Dim again = App.Forms.frmGeneralInfo2
                again.Show()
                Assert.Equal({"7,5", "Church council", "150", "-25.7"}, {Cell(again.gridTimes, 9, 8), Cell(again.gridTimes, 3, 25), Cell(again.gridTimes, 4, 14), Cell(again.gridTimes, 6, 30)})
                again.Dispose()
                menu.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ACentreListedWithoutEmisIsClickedAndAsksForACentre()
        ' This runs on the connection opened in the constructor. A centre with NatEMIS 0 is listed
        ' by its name.
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (0,7,'Zero Centre')")
        Run(Sub()
                Dim menu = App.Forms.frmSelectSchool
                menu.Show()
                ClickCell(menu.gridSchools, 3, Enumerable.Range(1, menu.gridSchools.MaxRows).First(Function(r) Cell(menu.gridSchools, 3, r) = "Zero Centre"))
                Assert.Equal("Zero Centre", menu.txtSchoolName.Text)
                Messages.Clear()
                ' Even with the name filled in, an EMIS of 0 is expected to count as no centre
                ' chosen.
                Click(menu, "cmdMenu2")
                Assert.Equal("Please select or add a new LANMERO centre to continue.", Messages.Single())
                menu.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub StaffIsSavedAndReadBack()
        gEmisnumber = 700100001
        Run(Sub()
                Dim f = App.Forms.frmStaff
                f.Show()
                TypeInto(f.gridStaff, 5, 9, "3")
                TypeInto(f.gridStaff, 4, 16, "12")
                Click(f, "cmdSave")
                ' Two typed cells are expected to give two tbl_StaffCount rows for the centre.
                Assert.Equal(2, Query(path, "SELECT count(*) FROM tbl_StaffCount WHERE NatEMIS = 700100001")(0)(0))
                Click(f, "cmdMenu")
                Dim again = App.Forms.frmStaff
                again.Show()
                Assert.Equal("3", Cell(again.gridStaff, 5, 9))
                Assert.Equal("12", Cell(again.gridStaff, 4, 16))
                again.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintListSendsTheCentreListToThePrinter()
        ' The old output is deleted first, so the check reads only what this print wrote.
        IO.File.Delete(AxFPSpread.PrinterStandIn.OutputFile)
        Run(Sub()
                Dim menu = App.Forms.frmSelectSchool
                menu.Show()
                Click(menu, "cmdPrint")
                menu.Dispose()
            End Sub)
        ' Each listed centre is expected as its EMIS, a tab and its name.
        Assert.Contains("700200002" & vbTab & "Beta Centre", IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile))
    End Sub

    <Fact>
    Public Sub AnnexureAOpensForTheCentreClickedInTheList()
        Run(Sub()
                Dim menu = App.Forms.frmSelectSchool
                menu.Show()
                ' ListedEmis starts at row 1, so index + 1 is the grid row whenever each earlier
                ' row has text.
                Dim row = ListedEmis(menu).IndexOf("700200002") + 1
                ClickCell(menu.gridSchools, 2, row)
                Click(menu, "btnAnnexure")
                Dim f = App.Forms.frmAnnexure
                Assert.True(f.Visible)
                TypeInto(f.grid, 2, 5, "7")
                Click(f, "cmdSave")
                ' The saved row carries the EMIS of the centre clicked in the list.
                Assert.Equal(700200002.0, Query(path, "SELECT NatEMIS FROM tbl_AnnexureA").Single()(0))
                f.Dispose()
                menu.Dispose()
            End Sub)
    End Sub
End Class
