' Stand-in for AutoUpdater.NET: the update server can't be had, so Start contacts nothing and
' finds no update.
Namespace AutoUpdaterDotNET
    Public Module AutoUpdater
        Public Sub Start(appCast As String)
        End Sub
    End Module
End Namespace
