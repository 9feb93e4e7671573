''' <summary>
''' Drives word capture through real mouse and key gestures from xdotool over Preference's Label2,
''' and tells from the error output whether Form1.ReciveCapturedDataFromDll was reached, since
''' Gesture returns only what the monitor wrote there. Each window test first writes Preference.xml
''' with StorePrefs, because the monitor takes its button, key and hover time from the stored
''' choices. The last test reaches the private choice mappers by reflection and needs no window.
''' </summary>
Public Class CaptureTests
    <Fact>
    Public Sub RegisteredUserCapturesTheWordUnderTheConfiguredClick()
        Ui.Run(Sub()
                   StorePrefs(UserId:="u1")
                   ' Dropping the default instance makes the next access build a new Form1, which
                   ' reads the preferences just stored.
                   TeltaBex.My.Forms.Form1 = Nothing
                   TeltaBex.My.Forms.Form1.Show()
                   TeltaBex.My.Forms.Preference.Show()
                   ' xdotool's button 3 is the right button, so right with ctrl matches
                   ' StorePrefs' defaults of Right and Ctrl.
                   Assert.Contains("Form1.ReciveCapturedDataFromDll", PressOn(TeltaBex.My.Forms.Preference.Label2, "3", "ctrl"))
                   ' Another button or no key is not the configured gesture.
                   Assert.Equal("", PressOn(TeltaBex.My.Forms.Preference.Label2, "1", "ctrl"))
                   ' The monitor wants the pressed keys to equal the stored ones exactly, and
                   ' Shift (1) is not Ctrl (2).
                   Assert.Equal("", PressOn(TeltaBex.My.Forms.Preference.Label2, "3", "shift"))
               End Sub)
    End Sub

    <Fact>
    Public Sub HoverCapturesAfterTheStoredSeconds()
        Ui.Run(Sub()
                   StorePrefs(Hover:="Yes", Seconds:="3", UserId:="u1")
                   ' The monitor is started again here, so that the stored hover choice takes
                   ' effect.
                   Call New TeltaBex.Capturing().RestartCaptureMonitoring()
                   TeltaBex.My.Forms.Preference.Show()
                   ' A hover time of 3 seconds becomes an interval of 3000 ms, so a rest of 0.3 s
                   ' raises nothing.
                   Assert.Equal("", Gesture(TeltaBex.My.Forms.Preference.Label2, "sleep 0.3"))
                   ' A rest of 3.5 s outlasts the 3000 ms interval.
                   Assert.Contains("Form1.ReciveCapturedDataFromDll", Gesture(TeltaBex.My.Forms.Preference.Label2, "sleep 3.5"))
               End Sub)
    End Sub

    <Fact>
    Public Sub UnregisteredUserStartsNoCapture()
        Ui.Run(Sub()
                   ' The monitor is shared by the whole program, so one left over from an earlier
                   ' test would capture here. Ending it first means an empty result comes from
                   ' this start alone.
                   Call New TeltaBex.Capturing().EndCaptureMonitoring()
                   StorePrefs(UserId:="")
                   TeltaBex.My.Forms.Form1 = Nothing
                   TeltaBex.My.Forms.Form1.Show()
                   TeltaBex.My.Forms.Preference.Show()
                   Assert.Equal("", PressOn(TeltaBex.My.Forms.Preference.Label2, "3", "ctrl"))
               End Sub)
    End Sub

    <Fact>
    Public Sub UnknownChoicesFallBackToRightButtonAndCtrl()
        Dim capture As New TeltaBex.Capturing
        ' The mappers are non-public instance methods. Invoke returns the chosen enum value boxed,
        ' which Assert.Equal compares.
        Dim choose = Function(name As String, value As String) GetType(TeltaBex.Capturing).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(capture, {value})
        Assert.Equal(WMonitorXLib.W_KEY.W_KEY_SHIFT_ALT, choose("KeyBoardButton", "Shift+Alt"))
        ' Only the exact spelling "Shift+Alt" maps to that pair. The reversed order falls back to
        ' Ctrl.
        Assert.Equal(WMonitorXLib.W_KEY.W_KEY_CTRL, choose("KeyBoardButton", "Alt+Shift"))
        Assert.Equal(WMonitorXLib.W_MOUSE.W_MOUSE_DBLCLK, choose("MouseButton", "DoubleClick"))
        ' The wheel is not offered as a button, so it falls back to Right.
        Assert.Equal(WMonitorXLib.W_MOUSE.W_MOUSE_RIGHT, choose("MouseButton", "Wheel"))
    End Sub
End Class
