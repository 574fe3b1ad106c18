' Stand-in for the Windows Scripting Runtime's FileSystemObject (no COM under Mono): CopyFile only, through System.IO.
Namespace Global.Scripting
    Public Class FileSystemObject
        Public Sub CopyFile(Source As String, Destination As String)
            IO.File.Copy(Source, Destination, True)
        End Sub
    End Class
End Namespace
