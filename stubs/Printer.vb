' Stand-in for the PowerPacks' VB6 Printer, which is not to be had here. The program only makes one.
Namespace Global.Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
    Public Class Printer
    End Class
End Namespace
