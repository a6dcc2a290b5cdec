' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library), which is
' not to be had here: a list item that carries its text and item data, and reading that data back.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Class ListBoxItem
        Public ItemString As String
        Public ItemData As Integer

        Public Sub New(itemString As String, itemData As Integer)
            Me.ItemString = itemString
            Me.ItemData = itemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

    Public Module Support
        Public Function GetItemData(listControl As System.Windows.Forms.ComboBox, index As Integer) As Integer
            Return DirectCast(listControl.Items(index), ListBoxItem).ItemData
        End Function
    End Module
End Namespace
