Public Class frmLearnerInfo8
    Dim rs As ADODB.Recordset
    Private Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        Me.Close()
    End Sub

    Private Sub frmLearnerInfo8_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Title shows the survey year, the centre's Emis number and the capture ID, all read from
        ' shared globals.
        Me.Text = gYear.ToString & " LANMERO Annual Survey - (Emis Number = " & gEmisnumber & ",  CaptureID = " & CInt(gcaptureCD) & ")"

        ' Connects to the survey database each time this window loads.
        Call OpenCon()
    End Sub

    Private Sub gridBarrierassesment_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
        Dim A As Object = New Object
        A.BackColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Yellow)
    End Sub
End Class
