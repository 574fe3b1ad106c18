''' <summary>
''' Form that gathers two data directories, a work directory and four stimulus names; Create puts
''' the directories into shared fields, then calls CopyFiles and shows its error text or, if that is
''' empty, the returned duration in ms.
''' </summary>
Public Class frmMain
    Inherits Form
    ' data dir A, data dir B, work dir, A left, A right, B left, B right
    Friend txt(6) As TextBox
    Friend WithEvents cmdCreate As New Button
    Friend lblResult As New Label

    Public Sub New()
        Dim szCap() As String = {"Data directory A", "Data directory B", "Work directory", "A left", "A right", "B left", "B right"}
        For i As Integer = 0 To 6
            ' Rows are 28 px apart, so the last row (i = 6) sits at top 176, above the button at
            ' 206.
            Controls.Add(New Label With {.Text = szCap(i), .Left = 8, .Top = 8 + i * 28, .Width = 110})
            txt(i) = New TextBox With {.Left = 120, .Top = 8 + i * 28, .Width = 360}
            Controls.Add(txt(i))
        Next
        cmdCreate.Text = "Create" : cmdCreate.Left = 120 : cmdCreate.Top = 206
        lblResult.Left = 210 : lblResult.Top = 210 : lblResult.Width = 270
        Controls.AddRange({cmdCreate, lblResult})
        Text = "ExpSuite" : Width = 510 : Height = 280
    End Sub

    Private Sub cmdCreate_Click(sender As Object, e As EventArgs) Handles cmdCreate.Click
        Dim lTO As Integer = 0
        ' Set before the call, since CopyFiles takes no directory arguments.
        FWintern.DataDirectory.Path(0) = txt(0).Text
        FWintern.DataDirectory.Path(1) = txt(1).Text
        STIM.WorkDir = txt(2).Text
        Dim szErr As String = CopyFiles(lTO, txt(3).Text, txt(4).Text, txt(5).Text, txt(6).Text)
        If Len(szErr) = 0 Then szErr = lTO & " ms"
        lblResult.Text = szErr
    End Sub
End Class
