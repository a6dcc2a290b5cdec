Imports ObviRel

''' <summary>The program's database routines, on a database made from the schema, through the ADODB stand-in.</summary>
Public Class DatabaseTests
    ''' <summary>
    ''' Each test instance gets a fresh database made from the schema.
    ''' </summary>
    Private ReadOnly path As String = NewDatabase()

    Public Sub New()
        ' These globals name the centre, year and capture code that the routines under test use to
        ' pick their rows.
        gEmisnumber = 700100001
        gYear = 2015
        gcaptureCD = 1
        OpenCon()
    End Sub

    <Fact>
    Public Sub DeleteRecRemovesOnlyTheRowsItsCodeNames()
        ' Four rows: the first is the target, and the other three differ from it only in LSEN_YN,
        ' in year and in centre.
        For Each row In {"700100001,1,2015,0", "700100001,1,2015,1", "700100001,1,2014,0", "700100002,1,2015,0"}
            cn.Execute("INSERT INTO tbl_Learner_Race(NatEMIS,CaptureCD,DataYear,LSEN_YN,Quantity) VALUES (" & row & ",5)")
        Next
        ' Code 3 removes just the one row for this centre in 2015 with LSEN_YN 0, so four rows
        ' become three.
        DeleteRec("tbl_Learner_Race", 3)
        Assert.Equal(3, Query(path, "SELECT count(*) FROM tbl_Learner_Race")(0)(0))
        Assert.Empty(Query(path, "SELECT * FROM tbl_Learner_Race WHERE NatEMIS=700100001 AND DataYear=2015 AND LSEN_YN=0"))
        ' After code 1, the first remaining row belongs to the other centre; NatEMIS reads back as
        ' a Double.
        DeleteRec("tbl_Learner_Race", 1)
        Assert.Equal(700100002.0, Query(path, "SELECT NatEMIS FROM tbl_Learner_Race")(0)(0))
    End Sub

    <Fact>
    Public Sub SaveLogDataWritesALogRowWithItsDate()
        ' The apostrophe in the user name checks that the insert quotes text, and the exact
        ' timestamp must come back unchanged.
        SaveLogData("O'Brien", 1, "tbl_Staffcount", gEmisnumber, New Date(2015, 3, 4, 10, 5, 0))
        Dim row = Query(path, "SELECT SYear, UserName, DataTable, NatEMIS, EntryDate FROM DataLogTable").Single()
        Assert.Equal({"2015", "O'Brien", "tbl_Staffcount"}, row.Take(3).Cast(Of String)())
        Assert.Equal(New Date(2015, 3, 4, 10, 5, 0), row(4))
    End Sub

    <Fact>
    Public Sub SecurityReadsTheUsersYesNoRightsAndCaptureID()
        g_usercode = 1
        ' User 1 is an administrator, so the call returns True. Once SystemAdmin is cleared it
        ' returns False and copies CaptureID 2 into gcaptureCD.
        Assert.True(MaintainSecurity())
        cn.Execute("UPDATE GlobalSec SET SystemAdmin = No, CaptureID = 2")
        Assert.False(MaintainSecurity())
        Assert.Equal(2, gcaptureCD)
    End Sub

    <Fact>
    Public Sub AnUnnamedSumIsReadAsExpr1000AndAMissingCentreNeedsGeneralInformation()
        cn.Execute("INSERT INTO tbl_AnnexureA(NatEMIS,CaptureCD,DataYear,CountryCD,Quantity) VALUES (700100001,1,2015,3,4)")
        Dim rs As New ADODB.Recordset
        rs.Open("Select sum(Quantity) from tbl_AnnexureA where NatEMIS = " & gEmisnumber & " and DataYear = " & gYear & "and CaptureCD = 1", cn)
        ' A sum with no alias is read back under the name Expr1000, as a Long.
        Assert.Equal(4L, rs.Fields("Expr1000").Value)
        Messages.Clear()
        ' No General Information row exists for this centre, so TestForRecord returns False and
        ' asks for it.
        Run(Sub() Assert.False(TestForRecord()))
        Assert.Equal("You must first complete the general information for this centre.", Messages.Single())
    End Sub

    <Fact>
    Public Sub AMissingDatabaseFileDoesNotOpen()
        ' The path points at a file that does not exist. cn stays closed (State 0), and the single
        ' message names the path.
        vDBpath = path & ".missing"
        Messages.Clear()
        Run(AddressOf OpenCon)
        Assert.Equal(0, cn.State)
        Assert.Contains(".missing", Messages.Single())
    End Sub
End Class
