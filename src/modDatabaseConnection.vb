Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' Holds one shared ADODB connection, cn, to the Jet database file at vDBpath: OpenCon assigns a
''' newly opened connection and CloseCon closes and clears it, so vDBpath must be set before
''' OpenCon.
''' </summary>
Module ModDatabaseConnection

    Public cn As ADODB.Connection
    Public vDBpath As String 'The path to the access database.

    Public Sub OpenCon()
        Try
            cn = New ADODB.Connection
            With cn
                .Provider = "Microsoft.jet.oledb.4.0"
                .Properties("Data Source").Value = vDBpath
                .Properties("Jet OLEDB:Database Password").Value = "DATABASE_PASSWORD_PLACEHOLDER"
                .Open()
            End With

            Exit Sub
        Catch ex As Exception
            ' Failures are passed to ErrorMessage, and cn can be left assigned but not open.
            ErrorMessage("ModDatabaseConnection", Err.Description, "OpenCon Routine", Err.Number)
            Exit Sub
        End Try
    End Sub

    Public Sub CloseCon()
        On Error GoTo ErrorHandler

        ' Any error here, such as cn being Nothing, is ignored.
        cn.Close()
        cn = Nothing

        Exit Sub

ErrorHandler:
        Exit Sub
    End Sub
End Module
