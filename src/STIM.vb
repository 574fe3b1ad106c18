Module STIM
    Public WorkDir As String

    ' Stimulus length in ms, from the wave file's "fmt " and "data" chunks
    Public Function GetStimulusDuration(szFile As String) As Integer
        Dim szID As String
        Dim lLen, lPos, lBPS As Integer
        Using fs As New IO.BinaryReader(IO.File.OpenRead(szFile))
            fs.BaseStream.Position = 12 ' skip RIFF header
            Do
                szID = fs.ReadChars(4)
                lLen = fs.ReadInt32()
                lPos = fs.BaseStream.Position
                If szID = "data" Then Exit Do
                If szID = "fmt " Then fs.BaseStream.Position = lPos + 8 : lBPS = fs.ReadInt32()
                fs.BaseStream.Position = lPos + lLen + (lLen And 1) ' chunks are padded to even size
            Loop
        End Using
        GetStimulusDuration = CLng(lLen) * 1000 \ lBPS
    End Function
End Module
