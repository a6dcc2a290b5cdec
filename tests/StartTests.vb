Imports System.Threading

Public Class StartTests
    <Fact>
    Public Sub TheStartOpensSelectDatabase()
        ' Main runs on its own STA thread, marked as background so a hung loop cannot keep the
        ' test process alive.
        Dim program As New Thread(Sub() ObviRel.My.MyApplication.Main(New String() {}))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        Dim shown As Form = Nothing
        ' Polls up to 200 times at 100 ms, about 20 seconds in all.
        For i = 1 To 200
            shown = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "frmSelectDatabase" AndAlso f.Visible)
            If shown IsNot Nothing Then Exit For
            Thread.Sleep(100)
        Next
        Assert.NotNull(shown)
        ' ExitThread must run on the form's own thread, so Invoke is used; it ends the message
        ' loop so Main can return.
        shown.Invoke(Sub() Application.ExitThread())
        Assert.True(program.Join(20000))
    End Sub
End Class
