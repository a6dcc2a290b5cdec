Option Strict Off
Option Explicit On
''' <summary>
''' Rewrites password in place, replacing each digit, letter, '?' or '@' with another character from
''' that set by XOR with a code stepped from UserCode; other characters are skipped without a step,
''' so a second call with the same starting UserCode restores the text.
''' </summary>
Module modEncryption
    Public Sub Encode_Decode_Password(ByRef password As String, ByRef UserCode As Integer) 'UserCode will be changed automatically
        Dim i As Integer = 1
        Dim Tempchar As Short
        Dim X, y, T As Short
        Dim StrLen As Short
        StrLen = Len(password)
        X = i
        Do Until X > StrLen
            y = Asc(Mid(password, X, 1))
            Select Case y
                Case 48 To 57 '0-9
                    T = y - 48
                Case 63 To 90 'A-Z
                    T = y - 53
                Case 97 To 122 'a-z
                    T = y - 59
                Case Else
                    T = -1
            End Select
            If T >= 0 Then
                ' Example: UserCode 0 becomes 47, and '0' (T 0) gives 47 Xor 0 = 47, written as
                ' Chr(106), 'j'.
                UserCode = ((UserCode * 69) + 47) Mod 32768
                T = (UserCode And 63) Xor T
                Tempchar = T
                Select Case Tempchar
                    Case 0 To 9
                        y = T + 48
                    Case 10 To 37
                        y = T + 53
                    Case 38 To 63
                        y = T + 59
                End Select
                Mid(password, X, 1) = Chr(y)
            End If
            X = X + 1
        Loop
    End Sub
End Module
