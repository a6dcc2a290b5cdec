''' <summary>
''' The messages that the screens show the user.
''' </summary>
Module modMessages

    Private Const Caption As String = "LANMERO Annual Survey"

    Public Sub UserMessage(ByVal msg As String)
        MessageBox.Show(msg, Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Sub ErrorMessage(ByVal formName As String, ByVal description As String, ByVal routine As String, ByVal number As Integer)
        MessageBox.Show("An error occurred in the " & routine & " of " & formName & "." & vbNewLine & vbNewLine &
                        "Error " & number & ": " & description, Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>True when the user answers Yes.</summary>
    Public Function UserQuestion(ByVal msg As String) As Boolean
        Return MessageBox.Show(msg, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>True when the user answers Yes to the warning.</summary>
    Public Function UserWarning(ByVal msg As String) As Boolean
        Return MessageBox.Show(msg, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes
    End Function
End Module
