' Stores nine user settings as child elements of a single Root element in Preference.xml, a path
' resolved against the current working directory. ChangePref reads every current value through
' GetPrefValue, replaces the one named by PrefType, then passes all nine to
' WriteSoftwarePrefrenceFile, which recreates the whole file. Because each write overwrites the
' file, a setting survives only if it was read back first.
Imports System.Xml

Public Class PrefrenceHandller

    ''' <summary>
    ''' Returns True after the write whatever PrefType holds. A PrefType matching no case still
    ''' rewrites the file with the values just read. For example, ChangePref("Mouse_Button",
    ''' "Right") keeps the eight other stored values and writes "Right" in Mouse_Button.
    ''' </summary>
    Public Function ChangePref(ByVal PrefType, ByVal PrefNewValue) As Boolean

        Dim SoftwareLanguege As String
        Dim MouseButton As String
        Dim KeyboardButton As String
        Dim ByMouseHover As String
        Dim MouseHoverSeconds As String
        Dim ComputerStartUp As String
        Dim LanguegePair As String
        Dim FaceBookUserId As String
        Dim DorvatraUserId As String

        ' A setting missing from the file comes back as "" and is then written out as an empty
        ' element.
        SoftwareLanguege = GetPrefValue("Selected_Lng", "Software_Languege")
        MouseButton = GetPrefValue("Selected_MouseButton", "Mouse_Button")
        KeyboardButton = GetPrefValue("Selected_KeyboardButton", "Keyboard_Button")
        ByMouseHover = GetPrefValue("Selected_ByMouseHover", "By_Mouse_Hover")
        MouseHoverSeconds = GetPrefValue("Selected_MouseHoverSeconds", "Mouse_Hover_Seconds")
        ComputerStartUp = GetPrefValue("Selected_ComputerStartUp", "Computer_StartUp")
        LanguegePair = GetPrefValue("Selected_LanguegePair", "Languege_Pair")
        FaceBookUserId = GetPrefValue("Selected_FaceBookUserId", "FaceBook_UserId")
        DorvatraUserId = GetPrefValue("Selected_DorvatraUserId", "Dorvatra_UserId")


        ' Matching is on the exact element name, and it is case-sensitive under the default Option
        ' Compare Binary.
        Select Case PrefType

            Case "Software_Languege"

                SoftwareLanguege = PrefNewValue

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


        'write to file
        WriteSoftwarePrefrenceFile(SoftwareLanguege, MouseButton, KeyboardButton, ByMouseHover, MouseHoverSeconds, ComputerStartUp, LanguegePair, FaceBookUserId, DorvatraUserId)
        Return True

    End Function


    ''' <summary>
    ''' The arguments are untyped Objects and are written in this fixed element order.
    ''' </summary>
    Public Function WriteSoftwarePrefrenceFile(ByVal SelectedLang, ByVal MouseButton, ByVal KeyboardButton, ByVal ByMouseHover, ByVal MouseHoverSeconds, ByVal ComputerStartUp, ByVal LanguegePair, ByVal FaceBookUserId, ByVal DorvatraUserId) As Boolean

        ' Create an instance of the XmlTextWriter class   
        Dim writer As New XmlTextWriter("Preference.xml", Nothing)
        ' Open the document   
        writer.WriteStartDocument()
        ' Write comments   
        writer.WriteComment("Comments: Do Not change this file,changing this file will result in software failure")
        ' Start a node   
        writer.WriteStartElement("Root")
        writer.WriteElementString("Software_Languege", CStr(SelectedLang))
        writer.WriteElementString("Mouse_Button", CStr(MouseButton))
        writer.WriteElementString("Keyboard_Button", CStr(KeyboardButton))
        ' From here on ToString is called on the argument, so Nothing throws, whereas the CStr
        ' lines above accept it.
        writer.WriteElementString("By_Mouse_Hover", ByMouseHover.ToString())
        writer.WriteElementString("Mouse_Hover_Seconds", MouseHoverSeconds.ToString())
        writer.WriteElementString("Computer_StartUp", ComputerStartUp.ToString())
        writer.WriteElementString("Languege_Pair", LanguegePair.ToString())
        writer.WriteElementString("FaceBook_UserId", FaceBookUserId.ToString())
        writer.WriteElementString("Dorvatra_UserId", DorvatraUserId.ToString())
        ' Close the node   
        writer.WriteEndElement()
        'close the document         
        writer.WriteEndDocument()
        ' Close the document and the text writer   
        writer.Close()

        GetPrefValue("Selected_Lng", "Software_Languege")

    End Function


    ''' <summary>
    ''' Scans nodes in document order and returns the text of the first one whose name equals
    ''' XmlNodeName.
    ''' </summary>
    Public Function GetPrefValue(ByVal XmlValue, ByVal XmlNodeName) As String

        ' Using closes the file also when Read throws on a malformed file.
        Using reader As XmlTextReader = New XmlTextReader("Preference.xml")
            ' Stops the reader from fetching any external DTD or entity.
            reader.XmlResolver = Nothing

            While reader.Read()
                If (reader.Name = XmlNodeName) Then

                    ' This returns the text, so characters escaped when writing come back as they
                    ' were, as "&" for "&amp;".
                    Return reader.ReadString()

                End If
            End While

            ' Reached when no node carries that name.
            Return ""
        End Using

    End Function


End Class
