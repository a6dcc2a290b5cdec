''' <summary>
''' On load, the form builds its caption from the global gYear, gEmisnumber and gcaptureCD values
''' and then calls OpenCon; the Previous button simply closes it.
''' </summary>
Public Class frmLearnerInfo8
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Me.Close()
    End Sub

    Private Sub frmLearnerInfo8_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = gYear.ToString & " LANMERO Annual Survey - (Emis Number = " & gEmisnumber & ",  CaptureID = " & gcaptureCD & ")"

        Call OpenCon()
    End Sub
End Class
