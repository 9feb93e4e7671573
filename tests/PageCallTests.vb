''' <summary>
''' Calls Form1's public entry points directly, without a page. Registering should store the user id
''' and keep the other choices. The window calls should open, pin and hide windows. Form1.Speech is
''' run against a fake espeak-ng found first on PATH, and the test reads back the arguments and
''' words that the fake received.
''' </summary>
Public Class PageCallTests
    <Fact>
    Public Sub PageCallsOpenHideAndPinTheWindows()
        Ui.Run(Sub()
                   StorePrefs()
                   Dim main As TeltaBex.Form1 = TeltaBex.My.Forms.Form1
                   main.Show()
                   main.RegisterUser("u42")
                   Assert.Equal("u42", Pref("Dorvatra_UserId"))
                   ' StorePrefs wrote Ctrl, so this shows that registering rewrote only the user
                   ' id.
                   Assert.Equal("Ctrl", Pref("Keyboard_Button"))
                   main.GoFullTranslation()
                   Assert.True(TeltaBex.My.Forms.FullTextForm.Visible)
                   main.OpenFacebookPage()
                   Assert.True(TeltaBex.My.Forms.BrowserForm.Visible)
                   main.SetWindowOnTop("SetTop")
                   Assert.True(main.TopMost)
                   ' Any argument other than "SetTop" unpins the window.
                   main.SetWindowOnTop("Other")
                   Assert.False(main.TopMost)
                   main.CloseGui()
                   Assert.False(main.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SpeechHandsTheWordToEspeakAtItsRate()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "espeak" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' The fake writes its arguments as one line, then appends what comes on standard input.
        File.WriteAllText(Path.Combine(folder, "espeak-ng"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & folder & "/said""; cat >> """ & folder & "/said""" & vbLf)
        Process.Start("chmod", "+x " & folder & "/espeak-ng").WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder goes first in PATH, with Unix's colon separator, so that Process.Start finds
        ' the fake espeak-ng before any installed one.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
        Try
            ' Invoke waits for the work, and Speak waits for espeak-ng to exit, so "said" is
            ' complete when the next lines run.
            Ui.Run(Sub() TeltaBex.My.Forms.Form1.Speech("hello"))
        Finally
            ' PATH is restored even when Speech throws, so later tests find the real programs.
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
        ' The expected speed of 140 matches a Rate of -2, since 175 × 3^(-0.2) ≈ 140.48, which
        ' CInt rounds to 140.
        Assert.Equal("--stdin -s 140" & vbLf & "hello", File.ReadAllText(Path.Combine(folder, "said")))
    End Sub
End Class
