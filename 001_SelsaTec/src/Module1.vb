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
        Dim reader = New XmlTextReader(AppDomain.CurrentDomain.BaseDirectory() & "/Preference.xml")
        reader.XmlResolver = Nothing

        'Establish Read Of Xml File 
        While (reader.Read())
            If reader.Name = XmlNodeName Then
                Dim FileText As String
                FileText = reader.ReadString()
                reader.Close()
                Return FileText
            End If
        End While
        reader.Close()
        Return ""
    End Function
End Module
