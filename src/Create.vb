Imports VB = Microsoft.VisualBasic
Module Create

    Public Function CopyFiles(ByRef lTO As Integer, ByRef szAL As String, ByRef szAR As String, ByRef szBL As String, ByRef szBR As String) As String

        ' Any failure returns the error text; an empty string means success.
        On Error GoTo err_handler

        Dim FSO As Object
        FSO = VB.CreateObject("Scripting.FileSystemObject")

        Dim szFile As String


        ' Condition A
        If FWintern.DataDirectory.Path(0) <> STIM.WorkDir Then
            ' Backslashes become # so a subfolder path flattens to one WorkDir name, e.g.
            ' sub\tone.wav -> A_sub#tone.wav.
            ' An empty left name stays empty, so the duration falls back to the right file.
            If Len(szAL) > 0 Then
                szFile = "A_" & Replace(szAL, "\", "#")
                ' An existing copy is reused, never overwritten.
                If Len(Dir(STIM.WorkDir & "\" & szFile)) = 0 Then   ' copy stim to workdir
                    FSO.CopyFile(FWintern.DataDirectory.Path(0) & "\" & szAL, STIM.WorkDir & "\" & szFile)
                End If
                ' The ByRef name now refers to the WorkDir copy, which the duration step reads.
                szAL = szFile
            End If
            szFile = "A_" & Replace(szAR, "\", "#")
            If Len(Dir(STIM.WorkDir & "\" & szFile)) = 0 Then   ' copy stim to workdir
                FSO.CopyFile(FWintern.DataDirectory.Path(0) & "\" & szAR, STIM.WorkDir & "\" & szFile)
            End If
            szAR = szFile
        End If


        ' Condition B
        If FWintern.DataDirectory.Path(1) <> STIM.WorkDir Then      ' copy stim to workdir
            If Len(szBL) > 0 Then
                szFile = "B_" & Replace(szBL, "\", "#")
                If Len(Dir(STIM.WorkDir & "\" & szFile)) = 0 Then
                    FSO.CopyFile(FWintern.DataDirectory.Path(1) & "\" & szBL, STIM.WorkDir & "\" & szFile)
                End If
                szBL = szFile
            End If
            szFile = "B_" & Replace(szBR, "\", "#")
            If Len(Dir(STIM.WorkDir & "\" & szFile)) = 0 Then   ' copy stim to workdir
                FSO.CopyFile(FWintern.DataDirectory.Path(1) & "\" & szBR, STIM.WorkDir & "\" & szFile)
            End If
            szBR = szFile
        End If

        ' A negative lTO is left unchanged; otherwise the left A file sets it, or the right one
        ' when left is empty.
        If lTO > -1 Then ' hack, Stimulusdauer setzen
            If Len(szAL) > 0 Then
                lTO = GetStimulusDuration(STIM.WorkDir & "\" & szAL)
            Else
                lTO = GetStimulusDuration(STIM.WorkDir & "\" & szAR)
            End If
        End If

        FSO = Nothing
        CopyFiles = ""
        Exit Function
err_handler:
        CopyFiles = Err.Description
    End Function


End Module
