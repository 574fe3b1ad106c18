Public Class CreateTests
    ReadOnly szT As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N")) & "/"

    ' wave of lBytes data bytes at 16000 bytes/s, with an odd-sized chunk before "fmt "
    Shared Sub MakeWave(szFile As String, lBytes As Integer)
        Directory.CreateDirectory(Path.GetDirectoryName(szFile))
        Using bw As New BinaryWriter(File.Create(szFile))
            bw.Write("RIFF0000WAVELIST".ToCharArray) : bw.Write(3) : bw.Write(New Byte(3) {})
            bw.Write("fmt ".ToCharArray) : bw.Write(16) : bw.Write(65537) : bw.Write(8000) : bw.Write(16000) : bw.Write(1048578) ' PCM mono, 8000 Hz, 16 bit
            bw.Write("data".ToCharArray) : bw.Write(lBytes) : bw.Write(New Byte(lBytes - 1) {})
        End Using
    End Sub

    <Fact> Sub CreateCopiesBothConditions()
        MakeWave(szT & "a/left.wav", 8000)
        MakeWave(szT & "a/sub/right.wav", 4000)
        MakeWave(szT & "b/l.wav", 100)
        MakeWave(szT & "b/r.wav", 100)
        Directory.CreateDirectory(szT & "w")
        Dim frm As New frmMain
        frm.Show()
        Dim szIn() As String = {szT & "a", szT & "b", szT & "w", "left.wav", "sub\right.wav", "l.wav", "r.wav"}
        For i = 0 To 6 : frm.txt(i).Text = szIn(i) : Next
        frm.cmdCreate.PerformClick()
        Assert.Equal("500 ms", frm.lblResult.Text)
        Assert.Equal({"A_left.wav", "A_sub#right.wav", "B_l.wav", "B_r.wav"}, From t In frm.txt.Skip(3) Select t.Text)
        For Each t In frm.txt.Skip(3) : Assert.True(File.Exists(szT & "w/" & t.Text)) : Next
        frm.Close()
    End Sub

    <Fact> Sub CopyFilesRules()
        For Each szF In {"a/l.wav", "a/r.wav", "b/l.wav", "b/r.wav"} : MakeWave(szT & szF, 8000) : Next
        MakeWave(szT & "w/A_l.wav", 1600)
        FWintern.DataDirectory.Path(0) = szT & "a"
        FWintern.DataDirectory.Path(1) = szT & "b"
        STIM.WorkDir = szT & "w"
        ' a copy already in the work directory is kept; a negative lTO stays
        Dim lTO = -1
        Assert.Equal("", CopyFiles(lTO, "l.wav", "r.wav", "l.wav", "r.wav"))
        Assert.Equal(-1, lTO)
        lTO = 0
        Assert.Equal("", CopyFiles(lTO, "l.wav", "r.wav", "l.wav", "r.wav"))
        Assert.Equal(100, lTO)
        ' an empty left name is not copied and stays empty; the right A file sets lTO
        Dim szAL = ""
        Assert.Equal("", CopyFiles(lTO, szAL, "r.wav", "", "r.wav"))
        Assert.Equal({500, ""}, {lTO, szAL})
        ' A in the work directory: nothing of A copied, empty left takes the right's duration
        STIM.WorkDir = szT & "a"
        Dim szAR = "r.wav"
        Assert.Equal("", CopyFiles(lTO, "", szAR, "l.wav", "r.wav"))
        Assert.Equal({500, "r.wav"}, {lTO, szAR})
        ' a missing stimulus gives its error text
        Assert.Contains("x.wav", CopyFiles(lTO, "", szAR, "x.wav", "r.wav"))
    End Sub
End Class
