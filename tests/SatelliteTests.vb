Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The satellite section and Annexure A.</summary>
Public Class SatelliteTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        gProvCD = 7 : gYear = 2015 : gcaptureCD = 1 : g_user = "Administrator" : g_usercode = 1
        gEmisnumber = 700100001 : gNumber = 700100001
        OpenCon()
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
    End Sub


    <Fact>
    Public Sub ANewSatelliteIsSavedListedAndOpenedAgainInEditMode()
        Run(Sub()
                Dim list = App.Forms.frmSelectSatellite
                list.Show()
                Messages.Clear()
                Answers.Enqueue(DialogResult.Cancel)
                Click(list, "cmdAddNew")
                Assert.Equal("You must enter a satellite name to continue", Messages.Single())
                Answers.Enqueue("Hillside")
                Click(list, "cmdAddNew")
                Dim info = App.Forms.frmSatelliteInfo1
                Assert.True(info.Visible)
                Dim g = info.gridCentre
                g.SetText(4, 5, "Hillside") : g.SetText(5, 13, "East") : g.SetText(5, 27, "Soweto") : g.SetText(8, 27, "1804")
                Click(info, "cmdSave")
                Assert.Equal({"Hillside", "East", "Soweto"}, Query(path, "SELECT Satellite_Name, Region, Physical_Town FROM tbl_Satellite_Information WHERE MainCentreNumber = 700100001").Single().Cast(Of String)())
                Click(info, "cmdNext")
                Dim times = App.Forms.frmSatelliteInfo2
                Assert.True(times.Visible)
                times.Dispose()
                Dim again = App.Forms.frmSelectSatellite
                again.Show()
                Assert.Equal("Hillside", Cell(again.gridSatellite, 2, 1))
                Answers.Enqueue("Hillside")
                Click(again, "cmdAddNew")
                Assert.Equal("East", Cell(App.Forms.frmSatelliteInfo1.gridCentre, 5, 13))
                App.Forms.frmSatelliteInfo1.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub AnnexureAIsSavedAndReadBack()
        Run(Sub()
                Dim f = App.Forms.frmAnnexure
                f.Show()
                TypeInto(f.grid, 2, 5, "7")
                Click(f, "cmdSave")
                Assert.NotEmpty(Query(path, "SELECT * FROM tbl_AnnexureA WHERE Quantity = 7"))
                f.Dispose()
                Dim again = App.Forms.frmAnnexure
                again.Show()
                Assert.Equal("7", Cell(again.grid, 2, 5))
                again.Dispose()
            End Sub)
    End Sub
End Class
