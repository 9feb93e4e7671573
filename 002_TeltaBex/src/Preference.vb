''' <summary>
''' Backs a preferences form whose stored values are all read and written through one
''' PrefrenceHandller instance. On load it reads the stored software language and runs it through
''' the same code-to-name mapping the language handlers use. On Shown it reads the mouse, keyboard,
''' hover and start-up values and selects the matching items and check states, and the save button
''' reads those same controls back. Saving stores the preferences, adds or removes a per-user
''' Windows Run registry entry, and then restarts capture monitoring through a new Capturing
''' instance.
''' </summary>
Public Class Preference

    ''' <summary>
    ''' The single handler shared by the load, Shown, language and save paths, so every stored read
    ''' and write in the form goes through this instance.
    ''' </summary>
    Dim PrefHandller As New TeltaBex.PrefrenceHandller

#Region "Form load - choose the laguage"
    Private Sub Preference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Restore the stored language at load

        Dim selectedsoftwarelang As String = PrefHandller.GetPrefValue("Selected_Lng", "Software_Languege")
        ' The stored code goes through the same mapping a language click uses, but nothing is
        ' written back here.
        GetForeienLangText(selectedsoftwarelang)

    End Sub

    Private Sub Heb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The code must be spelled exactly as a Case label in GetForeienLangText, here "Heb".
        ChangeSoftwareLang("Heb")
    End Sub

    Private Sub Heb_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Chn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Chn_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Dutch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Dutch_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub English_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub English_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub French_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub French_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub German_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub German_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub brazil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub brazil_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Italy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Italy_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Japan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Japan_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Korean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Korean_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Persian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Persian_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Polish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Polish_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub russian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub russian_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Spain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Spain_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Turkish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Turkish_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ukrian_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Lowercase "ukrian" matches the label spelled the same way in GetForeienLangText.
        ChangeSoftwareLang("ukrian")
    End Sub

    Private Sub ukrian_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub arab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Capitalised "Arab" matches its Case label.
        ChangeSoftwareLang("Arab")
    End Sub

    Private Sub arab_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The mapping runs first, and then the code is stored exactly as given under
    ''' Software_Languege. The value that Preference_Load reads back later is therefore the raw
    ''' code, such as "Arab", not the native-language name.
    ''' </summary>
    Private Function ChangeSoftwareLang(ByVal Selectedlang) As Boolean
        GetForeienLangText(Selectedlang)
        'Change the stored Language attribute
        PrefHandller.ChangePref("Software_Languege", Selectedlang)
    End Function

    ''' <summary>
    ''' Maps a language code to that language's own name, for example "German" to "Deutsch". A code
    ''' with no matching Case leaves LngText as the empty string it starts with.
    ''' </summary>
    Private Function GetForeienLangText(ByVal Selectedlang) As Boolean
        'Get Forein Language text
        Dim LngText As String = ""

        Select Case Selectedlang
            Case "Heb"
                LngText = "עיברית"
            Case "Chn"
                LngText = "中文"
            Case "Dutch"
                LngText = "Nederlandse"
            Case "English"
                LngText = "English"
            Case "French"
                LngText = "Française"
            Case "German"
                LngText = "Deutsch"
            Case "brazil"
                LngText = "Português"
            Case "Italy"
                LngText = "Italiano"
            Case "Japan"
                LngText = "日本"
            Case "Korean"
                LngText = "한국어"
            Case "Persian"
                LngText = "فارسی"
            Case "Polish"
                LngText = "Polska"
            Case "russian"
                LngText = "Россию"
            Case "Spain"
                LngText = "Español"
            Case "Turkish"
                LngText = "Türk"
            Case "ukrian"
                LngText = "Ukrayna"
            Case "Arab"
                LngText = "العربية"
        End Select
    End Function

    ''' <summary>
    ''' Writes the mouse, keyboard, hover and start-up preferences in that order. The monitoring
    ''' restart comes only after every preference write.
    ''' </summary>
    Private Sub SaveBt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBt.Click

        'Mouse options
        ' A box that shows no item, as when the stored value matches none, keeps the stored value.
        If CmbMouse.SelectedItem IsNot Nothing Then PrefHandller.ChangePref("Mouse_Button", CmbMouse.SelectedItem.ToString)
        ' A keyboard box showing no item keeps the stored value, as with the mouse box.
        If CmbKeyBoardButton.SelectedItem IsNot Nothing Then PrefHandller.ChangePref("Keyboard_Button", CmbKeyBoardButton.SelectedItem.ToString)
        ' Unchecked hover stores "No" and a delay of "0". Shown re-enables the delay box only for
        ' an exact "Yes", so it reopens disabled.
        If Not CheckBox1.Checked Then
            PrefHandller.ChangePref("By_Mouse_Hover", "No")
            PrefHandller.ChangePref("Mouse_Hover_Seconds", "0")
        Else
            PrefHandller.ChangePref("By_Mouse_Hover", "Yes")
            ' With no delay chosen, the first item is taken, the one unchecking resets the box to.
            If ComboBox1.SelectedIndex = -1 Then ComboBox1.SelectedIndex = 0
            ' The item text is stored as shown. Shown later locates it again with FindString.
            PrefHandller.ChangePref("Mouse_Hover_Seconds", ComboBox1.SelectedItem.ToString)
        End If

        'Sofware start up options
        If ChkStartUp.Checked Then
            ' Adds a string value under the current user's Run key, pointing at the executable in
            ' the application's base directory.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "Dorvatra.exe", AppDomain.CurrentDomain.BaseDirectory & "Dorvatra.exe", Microsoft.Win32.RegistryValueKind.String)
            PrefHandller.ChangePref("Computer_StartUp", "Yes")
        Else
            ' Passing False to DeleteValue means no exception is thrown when the value is absent,
            ' so unchecking works even if start-up was never enabled.
            My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue("Dorvatra.exe", False)
            PrefHandller.ChangePref("Computer_StartUp", "No")
        End If

        PictureBox1.Visible = True

        'Reset all the capture monitoring options
        Dim Monitor As New Capturing
        ' A fresh Capturing instance is created on each save to restart monitoring.
        Monitor.RestartCaptureMonitoring()

    End Sub

    Private Sub Preference_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        'Filling the ComboBox by the stored value

        Dim CURRENTPREF_MOUSE As String = PrefHandller.GetPrefValue("Selected_MouseButton", "Mouse_Button")
        Dim CURRENTPREF_KEY As String = PrefHandller.GetPrefValue("Selected_KeyboardButton", "Keyboard_Button")
        Dim CURRENTPREF_MOUSEHOVER As String = PrefHandller.GetPrefValue("Selected_ByMouseHover", "By_Mouse_Hover")
        Dim CURRENTPREF_MOUSEHOVERSECONDS As String = PrefHandller.GetPrefValue("Selected_MouseHoverSeconds", "Mouse_Hover_Seconds")
        Dim CURRENTPREF_COMPUTER_STARTUP As String = PrefHandller.GetPrefValue("Computer_StartUp", "Computer_StartUp")

        ' FindString does a case-insensitive prefix search and returns -1 when nothing matches.
        ' Setting SelectedIndex to -1 clears the box, and SaveBt_Click then keeps the stored value
        ' for an empty box.
        Dim getIndex As Integer = CmbKeyBoardButton.FindString(CURRENTPREF_KEY)
        CmbKeyBoardButton.SelectedIndex = getIndex

        getIndex = CmbMouse.FindString(CURRENTPREF_MOUSE)
        CmbMouse.SelectedIndex = getIndex

        ' Only an exact "Yes" turns hover on. Any other value, including an empty one, leaves the
        ' delay box disabled.
        If CURRENTPREF_MOUSEHOVER = "Yes" Then
            CheckBox1.Checked = True
            ' If setting Checked above changed the state, CheckedChanged has already enabled
            ' ComboBox1 before its index is set here.
            getIndex = ComboBox1.FindString(CURRENTPREF_MOUSEHOVERSECONDS)
            ComboBox1.SelectedIndex = getIndex
        Else
            ComboBox1.Enabled = False
        End If

        ' The box reflects the stored preference, not whether the Run registry value currently
        ' exists.
        If CURRENTPREF_COMPUTER_STARTUP = "Yes" Then
            ChkStartUp.Checked = True
        Else
            ChkStartUp.Checked = False
        End If


    End Sub

    ''' <summary>
    ''' Unchecking resets the delay box to its first item and disables it. This needs at least one
    ''' item, or setting SelectedIndex to 0 throws.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Not CheckBox1.Checked Then
            ComboBox1.SelectedIndex = 0
            ComboBox1.Enabled = False
        Else
            ComboBox1.Enabled = True
        End If

    End Sub

#End Region

End Class
