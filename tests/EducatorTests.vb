Imports ObviRel
Imports App = ObviRel.My.MyProject

''' <summary>The educator section.</summary>
Public Class EducatorTests
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        gProvCD = 7 : gYear = 2015 : gcaptureCD = 1 : g_user = "Administrator" : g_usercode = 1
        gEmisnumber = 700100001
        OpenCon()
        cn.Execute("INSERT INTO tbl_General_Information(NatEMIS,ProvinceCD,Centres_Name) VALUES (700100001,7,'Alpha Centre')")
    End Sub


    <Fact>
    Public Sub AnEducatorIsAddedByIDSavedAndListed()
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
                again.Dispose()
            End Sub)
    End Sub
End Class
