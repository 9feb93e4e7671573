Imports System.Xml
Imports System.IO
Imports System.Security.Permissions
Imports System.Reflection
Module Module1

    Public Sub Main()
        ' The id comes from Preference.xml beside the executable. If the file has no
        ' Dorvatra_UserId node, the id is empty and the page opens with an empty DorvatraId.
        Dim user_id As String = GetPrefValue("Selected_DorvatraUserId", "Dorvatra_UserId")
        System.Diagnostics.Process.Start("http://www.dorvatra.example/Remove.aspx?DorvatraId=" & user_id)
    End Sub

    Function GetPrefValue(ByVal XmlValue, ByVal XmlNodeName) As String
        Return New PrefrenceHandller().GetPrefValue(XmlValue, XmlNodeName)
    End Function
End Module
