Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The satellite section and Annexure A.</summary>
Public Class SatelliteTests
    ''' <summary>
    ''' Each test instance gets its own new database file, and the program is pointed at it, so no
    ''' rows carry over between tests; the field keeps the path for the checking queries.
    ''' </summary>
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        ' This runs after the path initializer, so the connection opens on this instance's new
        ' file and the Alpha Centre row is inserted there.
        CaptureAlphaCentre()
        ' The queries below filter MainCentreNumber on this same number, and the printed header in
        ' the last test ends with it.
        gNumber = 700100001
    End Sub


    ''' <summary>Adds a satellite as a user does: Add New with its name (renamed in its cell if given), then the physical address in frmSatelliteInfo1's own cells, and Save.</summary>
    Private Shared Function AddSatellite(name As String, Optional renamed As String = Nothing) As frmSatelliteInfo1
        App.Forms.frmSelectSatellite.Show()
        ' The Add New click raises an input box, and Ui's dialog answerer types this queued string
        ' into it.
        Answers.Enqueue(name)
        Click(App.Forms.frmSelectSatellite, "cmdAddNew")
        Dim info = App.Forms.frmSatelliteInfo1
        ' Cell (4,5) holds the satellite's name, which the edit test reads back from the same
        ' cell.
        If renamed IsNot Nothing Then TypeInto(info.gridCentre, 4, 5, renamed)
        ' Town goes in (5,27) and code in (8,27); the first test's query reads them back as
        ' Physical_Town and Physical_Code.
        TypeInto(info.gridCentre, 5, 27, "Soweto")
        TypeInto(info.gridCentre, 8, 27, "1804")
        Click(info, "cmdSave")
        ' The form is returned still open, so callers can click on it further and must dispose it
        ' themselves.
        Return info
    End Function

    <Fact>
    Public Sub ANewSatelliteIsSavedListedAndOpenedAgainInEditMode()
        Run(Sub()
                App.Forms.frmSelectSatellite.Show()
                ' Clearing first lets Single prove that the cancelled input box produced exactly
                ' one message.
                Messages.Clear()
                ' A DialogResult answer closes the input box as Cancel without typing a name.
                Answers.Enqueue(DialogResult.Cancel)
                Click(App.Forms.frmSelectSatellite, "cmdAddNew")
                Assert.Equal("You must enter a satellite name to continue", Messages.Single())
                AddSatellite("Hillside").Dispose()
                Assert.Equal({"Hillside", "Soweto", "1804"}, Query(path, "SELECT Satellite_Name, Physical_Town, Physical_Code FROM tbl_Satellite_Information WHERE MainCentreNumber = 700100001").Single().Cast(Of String)())
                ' Once a default instance is disposed, the next App.Forms access builds a fresh
                ' form, so this list is reloaded from the database.
                Dim again = App.Forms.frmSelectSatellite
                again.Show()
                Assert.Equal("Hillside", Cell(again.gridSatellite, 2, 1))
                Answers.Enqueue("Hillside")
                ' Entering a name that already exists opens that satellite's saved details instead
                ' of a blank page, as the Soweto check shows.
                Click(again, "cmdAddNew")
                Assert.Equal("Soweto", Cell(App.Forms.frmSatelliteInfo1.gridCentre, 5, 27))
                App.Forms.frmSatelliteInfo1.Dispose()
                ' A second Hillside, named in its cell: its next save updates it, not the first.
                Dim second = AddSatellite("Eastside", "Hillside")
                TypeInto(second.gridCentre, 5, 27, "Alexandra")
                Click(second, "cmdSave")
                ' Rows come back in SatelliteNumber order, so Soweto staying first shows the first
                ' Hillside was left unchanged.
                Assert.Equal({"Soweto", "Alexandra"}, Query(path, "SELECT Physical_Town FROM tbl_Satellite_Information ORDER BY SatelliteNumber").Select(Function(r) CStr(r(0))))
                second.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AnnexureAIsSavedAndReadBack()
        Run(Sub()
                Dim f = App.Forms.frmAnnexure
                f.Show()
                TypeInto(f.grid, 2, 5, "7")
                Click(f, "cmdSave")
                ' The 7 typed in cell (2,5) must reach the Quantity column.
                Assert.NotEmpty(Query(path, "SELECT * FROM tbl_AnnexureA WHERE Quantity = 7"))
                f.Dispose()
                Dim again = App.Forms.frmAnnexure
                again.Show()
                ' A new default instance reads the saved row back into the same cell.
                Assert.Equal("7", Cell(again.grid, 2, 5))
                again.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ASatelliteIsEditedDeletedAfterConfirmationAndTheListPrints()
        ' Removing the old print output makes the Contains check see only this run's print.
        IO.File.Delete(AxFPSpread.PrinterStandIn.OutputFile)
        Run(Sub()
                AddSatellite("Hillside").Dispose()
                Dim list = App.Forms.frmSelectSatellite
                list.Show()
                Click(list, "cmdPrint")
                ' Printed rows are tab-separated, so the name follows a tab.
                Assert.Contains(vbTab & "Hillside", IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile))
                ClickCell(list.gridSatellite, 2, 1)
                Click(list, "cmdEdit")
                Assert.Equal("Hillside", Cell(App.Forms.frmSatelliteInfo1.gridCentre, 4, 5))
                App.Forms.frmSatelliteInfo1.Dispose()
                Messages.Clear()
                ' Answering No to the confirmation must keep the row, which the Single check below
                ' confirms.
                Answers.Enqueue(DialogResult.No)
                Click(list, "cmdDelete")
                Assert.StartsWith("This action will remove Hillside", Messages.Single())
                Assert.Single(Query(path, "SELECT * FROM tbl_Satellite_Information"))
                ' With no answer queued, Ui answers Yes, so this time the row is deleted and the
                ' grid row is emptied.
                Click(list, "cmdDelete")
                Assert.Empty(Query(path, "SELECT * FROM tbl_Satellite_Information"))
                Assert.Null(Cell(list.gridSatellite, 2, 1))
                list.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub SatelliteTimesAreCheckedSavedReadBackAndNextOpensTheAnnexure()
        Run(Sub()
                Click(AddSatellite("Hillside"), "cmdNext")
                Dim f = App.Forms.frmSatelliteInfo2
                Dim g = f.gridTimes
                ' Each string is "col,row,text"; the 40 at (5,12) is out of range on purpose.
                TypeCells(g, "6,3,1", "3,5,8", "6,5,2", "9,5,1", "7,7,5", "7,8,6", "7,9,1", "5,12,40", "5,13,-26")
                Messages.Clear()
                Click(f, "cmdSave")
                ' 40 is outside 16 to 33, so the save stops with this message; 28 then passes.
                Assert.Equal("Longitude value must be between 16 and 33", Messages.Single())
                TypeInto(g, 5, 12, "28")
                Click(f, "cmdSave")
                Assert.Equal({28.0, -26.0, 1.0}, Query(path, "SELECT Longitude, Latitude, AdminComputer FROM tbl_Satellite_Information").Single().Cast(Of Double)())
                ' These are the answers typed in row 5 (8, 2 and 1 in columns 3, 6 and 9), stored
                ' as Short values.
                Assert.Equal({8S, 2S, 1S}, Query(path, "SELECT Answer FROM tbl_Satellite_Time ORDER BY TimeOperationalCD").Select(Function(r) r(0)))
                ' A database error on the last time answer keeps the saved answers and the page unsaved.
                Query(path, "CREATE TRIGGER fail AFTER INSERT ON tbl_Satellite_Time WHEN NEW.TimeOperationalCD = 3 BEGIN SELECT RAISE(ABORT, 'disk full'); END")
                TypeInto(g, 3, 5, "9")
                Click(f, "cmdSave")
                ' The 9 typed at (3,5) is not stored; the rows keep 8, 2 and 1.
                Assert.Equal({8S, 2S, 1S}, Query(path, "SELECT Answer FROM tbl_Satellite_Time ORDER BY TimeOperationalCD").Select(Function(r) r(0)))
                ' A yellow Save button marks the page as still unsaved.
                Assert.Equal(Drawing.Color.Yellow, Find(Of Button)(f, "cmdSave").BackColor)
                f.Dispose()
                Dim again = App.Forms.frmSatelliteInfo2
                ' The satellite number is set before Show so the new form loads the first
                ' satellite.
                again.SatelliteNumber = 1
                again.Show()
                ' Reading back 8 rather than 9 shows that the failed save left nothing behind.
                Assert.Equal({"8", "5", "28"}, {Cell(again.gridTimes, 3, 5), Cell(again.gridTimes, 7, 7), Cell(again.gridTimes, 5, 12)})
                Click(again, "btnNext")
                Assert.True(App.Forms.frmAnnexure.Visible)
                App.Forms.frmAnnexure.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AnnexurePagesTwoToFourSaveReadBackGoBackAndPrintWithTheirHeader()
        ' The printed header takes the centre name from this global.
        g_CentreName = "Alpha Centre"
        IO.File.Delete(AxFPSpread.PrinterStandIn.OutputFile)
        Run(Sub()
                Dim first = App.Forms.frmAnnexure
                first.Show()
                Click(first, "cmdNext")
                Dim page2 = App.Forms.frmAnnexure2
                Assert.True(page2.Visible)
                TypeInto(page2.grid, 2, 4, "5")
                Click(page2, "cmdSave")
                Click(page2, "cmdNext")
                Dim page3 = App.Forms.frmAnnexure3
                TypeInto(page3.grid, 5, 4, "6")
                Click(page3, "cmdSave")
                Click(page3, "cmdNext")
                Dim page4 = App.Forms.frmAnnexure4
                TypeInto(page4.grid, 2, 4, "2")
                Click(page4, "cmdSave")
                ' Pages 2, 3 and 4 each saved one row, so there are three codes.
                Assert.Equal({61S, 151S, 181S}, Query(path, "SELECT CountryCD FROM tbl_AnnexureA ORDER BY CountryCD").Select(Function(r) r(0)))
                ' 13 matches 5 + 6 + 2, the quantities typed on pages 2 to 4.
                Assert.Equal("13", Cell(page4.grid, 5, 7))
                Click(page4, "cmdPrintPage")
                Click(page4, "cmdPrevious")
                Assert.Equal("6", Cell(App.Forms.frmAnnexure3.grid, 5, 4))
                Click(App.Forms.frmAnnexure3, "cmdPrevious")
                Assert.Equal("5", Cell(App.Forms.frmAnnexure2.grid, 2, 4))
                Click(App.Forms.frmAnnexure2, "cmdPrevious")
                Assert.True(App.Forms.frmAnnexure.Visible)
                App.Forms.frmAnnexure.Dispose()
            End Sub)
        ' The output file is checked after Run returns, once the page has been printed.
        Assert.Contains("== TVET College Alpha Centre: 700100001", IO.File.ReadAllText(AxFPSpread.PrinterStandIn.OutputFile))
    End Sub
End Class
