Imports Microsoft.Win32

Public Class PreferenceTests
    ''' <summary>
    ''' This is the per-user Run key, under which Computer_StartUp adds or removes the value
    ''' "Dorvatra.exe".
    ''' </summary>
    Private Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    <Fact>
    Public Sub ShowsTheStoredChoices()
        Ui.Run(Sub()
                   ' In order, these are Mouse Left, Key Shift+Alt, Hover Yes, Seconds 3 and
                   ' StartUp Yes.
                   StorePrefs("Left", "Shift+Alt", "Yes", "3", "Yes")
                   ' A new window is built on the next access and reads the file just written.
                   TeltaBex.My.Forms.Preference = Nothing
                   Dim window As TeltaBex.Preference = TeltaBex.My.Forms.Preference
                   window.Show()
                   Assert.Equal("Left", window.CmbMouse.Text)
                   Assert.Equal("Shift+Alt", window.CmbKeyBoardButton.Text)
                   Assert.True(window.CheckBox1.Checked)
                   Assert.Equal("3", window.ComboBox1.Text)
                   Assert.True(window.ChkStartUp.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveStoresTheChoicesAndCapturesWithThem()
        Ui.Run(Sub()
                   ' Creating the key first makes sure that OpenSubKey at the checks below returns
                   ' a key, whether or not a value was written.
                   Registry.CurrentUser.CreateSubKey(RunKey).Close()
                   StorePrefs(UserId:="u1")
                   TeltaBex.My.Forms.Preference = Nothing
                   Dim window As TeltaBex.Preference = TeltaBex.My.Forms.Preference
                   window.Show()
                   window.CmbMouse.SelectedItem = "Left"
                   window.CmbKeyBoardButton.SelectedItem = "Shift"
                   window.CheckBox1.Checked = True
                   window.ComboBox1.SelectedItem = "4"
                   window.ChkStartUp.Checked = True
                   window.SaveBt.PerformClick()
                   Assert.Equal({"Left", "Shift", "Yes", "4", "Yes", "u1"}, {Pref("Mouse_Button"), Pref("Keyboard_Button"), Pref("By_Mouse_Hover"), Pref("Mouse_Hover_Seconds"), Pref("Computer_StartUp"), Pref("Dorvatra_UserId")})
                   ' BaseDirectory ends with a separator, so plain concatenation gives the full
                   ' path.
                   Assert.Equal(AppDomain.CurrentDomain.BaseDirectory & "Dorvatra.exe", Registry.CurrentUser.OpenSubKey(RunKey).GetValue("Dorvatra.exe"))
                   Assert.True(window.PictureBox1.Visible)
                   ' xdotool's button 1 is the left button. The saved Left with Shift now
                   ' captures.
                   Assert.Contains("Form1.ReciveCapturedDataFromDll", PressOn(window.Label2, "1", "shift"))
                   ' The earlier Right with Ctrl no longer captures.
                   Assert.Equal("", PressOn(window.Label2, "3", "ctrl"))

                   ' Hover off stores no seconds, whatever the box shows; start-up off removes the Run value.
                   window.CheckBox1.Checked = False
                   window.ComboBox1.SelectedItem = "7"
                   window.ChkStartUp.Checked = False
                   window.SaveBt.PerformClick()
                   Assert.Equal({"No", "0", "No"}, {Pref("By_Mouse_Hover"), Pref("Mouse_Hover_Seconds"), Pref("Computer_StartUp")})
                   Assert.Null(Registry.CurrentUser.OpenSubKey(RunKey).GetValue("Dorvatra.exe"))

                   ' A stored button that no item matches stays; hover on with no delay chosen takes the first.
                   StorePrefs("ButtonMask", UserId:="u1")
                   TeltaBex.My.Forms.Preference = Nothing
                   window = TeltaBex.My.Forms.Preference
                   window.Show()
                   window.CheckBox1.Checked = True
                   window.SaveBt.PerformClick()
                   ' ComboBox1 had no selection here, and the first delay, "1", was stored.
                   Assert.Equal({"ButtonMask", "Yes", "1"}, {Pref("Mouse_Button"), Pref("By_Mouse_Hover"), Pref("Mouse_Hover_Seconds")})
               End Sub)
    End Sub
End Class
