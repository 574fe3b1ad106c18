Module FWintern
    ' Path(0), Path(1): data directories of conditions A and B
    Public Class DataDirectory
        Public Shared Path(1) As String
    End Class
End Module
