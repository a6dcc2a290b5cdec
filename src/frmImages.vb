''' <summary>
''' Holds the shared message icons and button images that other forms use.
''' </summary>
Friend Class frmImages
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
