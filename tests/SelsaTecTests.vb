''' <summary>
''' Tests SelsaTec's reading of Preference.xml, and the ChangePref rewrite of the nine preferences
''' in both programs' PrefrenceHandller. The file is written through Ui.Run, because StorePrefs
''' writes to the current directory that Run sets.
''' </summary>
Public Class SelsaTecTests
    <Fact>
    Public Sub StartReadsTheStoredIdForTheRemovalPage()
        ' The raw XML carries the escaped "&amp;", so reading it back yields "u&7".
        Ui.Run(Sub() StorePrefs(UserId:="u&amp;7"))
        Assert.Equal("u&7", SelsaTec.Module1.GetPrefValue("Selected_DorvatraUserId", "Dorvatra_UserId"))
        ' Mono can't hand a web address to a browser: Main gets as far as opening the page.
        Assert.Throws(Of ComponentModel.Win32Exception)(Sub() SelsaTec.Module1.Main())
        ' When the element is absent, the read value is empty.
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Preference.xml"), "<Root><Mouse_Button>Left</Mouse_Button></Root>")
        Assert.Equal("", SelsaTec.Module1.GetPrefValue("Selected_DorvatraUserId", "Dorvatra_UserId"))
    End Sub

    Public Shared ReadOnly Property Parts As TheoryData(Of String)
        Get
            ' Each name runs the theory once, with that program's handler.
            Return New TheoryData(Of String) From {"SelsaTec", "TeltaBex"}
        End Get
    End Property

    <Theory, MemberData(NameOf(Parts))>
    Public Sub ChangePrefRewritesAllNineWithOneChanged(ByVal part As String)
        Ui.Run(Sub() StorePrefs("Left", "Shift", "Yes", "5", "Yes", "u&amp;1"))
        ' handler is typed Object, so its calls bind late to whichever class was built.
        Dim handler As Object = If(part = "SelsaTec", New SelsaTec.PrefrenceHandller, New TeltaBex.PrefrenceHandller)
        ' This reads all nine elements in the file's order and joins them with commas.
        Dim all = Function() String.Join(",", {"Software_Languege", "Mouse_Button", "Keyboard_Button", "By_Mouse_Hover", "Mouse_Hover_Seconds", "Computer_StartUp", "Languege_Pair", "FaceBook_UserId", "Dorvatra_UserId"}.Select(Function(name) handler.GetPrefValue(name, name)))
        ' The ampersand has to round-trip through the XML unchanged.
        handler.ChangePref("Languege_Pair", "en&fr")
        Assert.Equal("English,Left,Shift,Yes,5,Yes,en&fr,fb1,u&1", all())
        ' An unknown name changes none of the nine values.
        handler.ChangePref("Colour", "red")
        Assert.Equal("English,Left,Shift,Yes,5,Yes,en&fr,fb1,u&1", all())
    End Sub
End Class
