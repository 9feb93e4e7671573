' Keeps nine fixed preference values in Preference.xml in the application's base directory, and
' reads them back by element name. ChangePref reads every current value through GetPrefValue,
' replaces the one whose element name matches PrefType, and then has WriteSoftwarePrefrenceFile
' rewrite the whole file from all nine values. GetPrefValue opens a new reader for each call, so a
' full change reads the file nine times before writing it once.
Imports System.Xml
Imports System.IO
Imports System.Security.Permissions
Public Class PrefrenceHandller
    ''' <summary>
    ''' All nine values are read before the writer is created, because creating the XmlTextWriter
    ''' empties the file; a read made after that point would find nothing.
    ''' </summary>
    Public Function ChangePref(ByVal PrefType, ByVal PrefNewValue)
        Dim SelectedLang As String = GetPrefValue("Selected_Lng", "Software_Languege")
        Dim MouseButton As String = GetPrefValue("Selected_MouseButton", "Mouse_Button")
        Dim KeyboardButton As String = GetPrefValue("Selected_KeyboardButton", "Keyboard_Button")
        Dim ByMouseHover As String = GetPrefValue("Selected_ByMouseHover", "By_Mouse_Hover")
        Dim MouseHoverSeconds As String = GetPrefValue("Selected_MouseHoverSeconds", "Mouse_Hover_Seconds")
        Dim ComputerStartUp As String = GetPrefValue("Selected_ComputerStartUp", "Computer_StartUp")
        Dim LanguegePair As String = GetPrefValue("Selected_LanguegePair", "Languege_Pair")
        Dim FaceBookUserId As String = GetPrefValue("Selected_FaceBookUserId", "FaceBook_UserId")
        Dim DorvatraUserId As String = GetPrefValue("Selected_DorvatraUserId", "Dorvatra_UserId")
        ' If PrefType matches none of the element names, no value changes and the file is
        ' rewritten with the values just read.
        Select Case PrefType
            Case "Software_Languege"
                SelectedLang = PrefNewValue
            Case "Mouse_Button"
                MouseButton = PrefNewValue
            Case "Keyboard_Button"
                KeyboardButton = PrefNewValue
            Case "By_Mouse_Hover"
                ByMouseHover = PrefNewValue
            Case "Mouse_Hover_Seconds"
                MouseHoverSeconds = PrefNewValue
            Case "Computer_StartUp"
                ComputerStartUp = PrefNewValue
            Case "Languege_Pair"
                LanguegePair = PrefNewValue
            Case "FaceBook_UserId"
                FaceBookUserId = PrefNewValue
            Case "Dorvatra_UserId"
                DorvatraUserId = PrefNewValue
        End Select
        WriteSoftwarePrefrenceFile(SelectedLang, MouseButton, KeyboardButton, ByMouseHover, MouseHoverSeconds, ComputerStartUp, LanguegePair, FaceBookUserId, DorvatraUserId)
    End Function

    Function WriteSoftwarePrefrenceFile(ByVal SelectedLang, ByVal MouseButton, ByVal KeyboardButton, ByVal ByMouseHover, ByVal MouseHoverSeconds, ByVal ComputerStartUp, ByVal LanguegePair, ByVal FaceBookUserId, ByVal DorvatraUserId)
        ' Passing Nothing as the encoding makes the writer produce UTF-8. The element order
        ' written below is the order in which GetPrefValue meets the elements.
        Dim writer As New XmlTextWriter(AppDomain.CurrentDomain.BaseDirectory() & "/Preference.xml", Nothing)
        writer.WriteStartDocument()
        writer.WriteComment("Comments: Do Not change this file,changing this file will result in software failure")
        writer.WriteStartElement("Root")
        writer.WriteElementString("Software_Languege", SelectedLang)
        writer.WriteElementString("Mouse_Button", MouseButton)
        writer.WriteElementString("Keyboard_Button", KeyboardButton)
        writer.WriteElementString("By_Mouse_Hover", ByMouseHover.ToString)
        writer.WriteElementString("Mouse_Hover_Seconds", MouseHoverSeconds.ToString)
        writer.WriteElementString("Computer_StartUp", ComputerStartUp.ToString)
        writer.WriteElementString("Languege_Pair", LanguegePair.ToString)
        writer.WriteElementString("FaceBook_UserId", FaceBookUserId.ToString)
        writer.WriteElementString("Dorvatra_UserId", DorvatraUserId.ToString)

        writer.WriteEndElement()
        writer.WriteEndDocument()
        ' Closing flushes the written document and releases the file, so a later reader sees the
        ' complete content.
        writer.Close()
        GetPrefValue("Selected_Lng", "Software_Languege")
    End Function

    Function GetPrefValue(ByVal XmlValue, ByVal XmlNodeName) As String
        Dim reader = New XmlTextReader(AppDomain.CurrentDomain.BaseDirectory() & "/Preference.xml")
        ' With no resolver set, external resources such as DTDs that the file refers to are not
        ' fetched.
        reader.XmlResolver = Nothing

        'Establish Read Of Xml File 
        While (reader.Read())
            ' Takes the first node with this name, which is the start tag. ReadString returns
            ' its text, with characters escaped when writing read back as they were.
            If reader.Name = XmlNodeName Then
                Dim FileText As String
                FileText = reader.ReadString()
                ' The reader is closed before returning so that a following write to the same file
                ' is not blocked by an open handle.
                reader.Close()
                Return FileText
            End If
        End While
        reader.Close()
        ' This is reached when no element has the requested name. A missing file raises an
        ' exception on the first Read instead.
        Return ""
    End Function
End Class
