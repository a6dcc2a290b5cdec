' Stand-in for the Scripting runtime's file objects (COM): frmSelectDatabase only declares them.
Namespace Scripting
    Public Class FileSystemObject
    End Class

    Public Class Folder
    End Class

    Public Class File
    End Class
End Namespace
