' Stand-in for Windows speech (SAPI's SpeechLib), which can't be had here: SpVoice hands the words
' on to Debian's espeak-ng.

Public Enum SpeechVoiceSpeakFlags
    SVSFDefault = 0
End Enum

Public Class SpVoice
    ''' <summary>
    ''' From -10 to 10, as in SAPI: each step of ten triples or thirds espeak-ng's usual 175 words a
    ''' minute.
    ''' </summary>
    Public Property Rate As Integer

    ''' <summary>
    ''' Speaks synchronously, as SVSFDefault does: returns when espeak-ng has spoken the text.
    ''' </summary>
    Public Sub Speak(ByVal Text As String, ByVal Flags As SpeechVoiceSpeakFlags)
        Dim info As New Diagnostics.ProcessStartInfo("espeak-ng", "--stdin -s " & CInt(175 * 3 ^ (Rate / 10)))
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        Using espeak As Diagnostics.Process = Diagnostics.Process.Start(info)
            espeak.StandardInput.Write(Text)
            espeak.StandardInput.Close()
            espeak.WaitForExit()
        End Using
    End Sub
End Class
