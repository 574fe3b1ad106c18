''' <summary>
''' Holds shared constants and global state, including stimulus file-name arrays for conditions A
''' and B, left and right, and interval names, all undimensioned until sized.
''' </summary>
Module Config
    Public Const ExpTypeNumber As Short = 1

    Public Const SILENCELEFT As String = "silence_00"
    Public Const SILENCERIGHT As String = "silence_01"

    Public Const FLGSORTCOLS As Short = 4

    Public Const PLAYER_MAXCHANNELS As Short = 2 'mono/stereo

    ''' <summary>
    ''' Both names are Double.
    ''' </summary>
    Public gsRoving, gsAmp As Double

    ' Stimuli
    Public gFNAL() As String
    Public gFNAR() As String
    Public gFNBL() As String
    Public gFNBR() As String

    ' Intervalle
    Public gIntervals() As String

End Module
