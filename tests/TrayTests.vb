''' <summary>
''' Drives Form1's tray menu items and icon double-click. It checks that they show Preference and
''' Form1, and that Close ends capture. The icon handler is private, so it is invoked by reflection.
''' </summary>
Public Class TrayTests
    <Fact>
    Public Sub MenuOpensPreferenceAndForm1AndCloseEndsCapture()
        Ui.Run(Sub()
                   StorePrefs(UserId:="u1")
                   Dim main As TeltaBex.Form1 = TeltaBex.My.Forms.Form1
                   ' Preference is closed first, so only the menu click can make it visible.
                   TeltaBex.My.Forms.Preference.Close()
                   main.PrefrenceToolStripMenuItem.PerformClick()
                   Assert.True(TeltaBex.My.Forms.Preference.Visible)
                   main.Show()
                   main.WindowState = FormWindowState.Minimized
                   ' The window is minimized and hidden before the menu brings it back.
                   main.Hide()
                   main.OpenToolStripMenuItem.PerformClick()
                   Assert.True(main.Visible)
                   ' Openbox does not maximize a window of fixed size: it comes back at that size.
                   Assert.True(WaitFor(Function() main.WindowState <> FormWindowState.Minimized))
                   ' Capture is started here, so the empty result below shows that Close ended it,
                   ' and not that capture never began.
                   Call New TeltaBex.Capturing().StartCaptureMonitoring()
                   main.CloseToolStripMenuItem.PerformClick()
                   ' Right with ctrl matches StorePrefs' default choices.
                   Assert.Equal("", PressOn(TeltaBex.My.Forms.Preference.Label2, "3", "ctrl"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheIconRestoresTheWindow()
        Ui.Run(Sub()
                   Dim main As TeltaBex.Form1 = TeltaBex.My.Forms.Form1
                   main.Show()
                   main.WindowState = FormWindowState.Minimized
                   ' The arguments describe a left double-click of two clicks at the origin.
                   GetType(TeltaBex.Form1).GetMethod("NotifyIcon1_MouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {main.NotifyIcon1, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
                   Assert.NotEqual(FormWindowState.Minimized, main.WindowState)
                   Assert.True(main.Visible)
               End Sub)
    End Sub
End Class
