''' <summary>
''' Starts the program only when no other process named Dorvatra is running. Otherwise it finds the
''' running window by its title, posts it a string through BuildString with message number 1024, and
''' ends without showing a form.
''' </summary>
Module ModuleProcces

    Private Declare Auto Function FindWindow Lib "user32.dll" Alias _
    "FindWindow" (<System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpClassName As String, ByVal lpWindowName _
    As String) As IntPtr

    Private WithEvents BS As New BuildString
    Sub Main()
        ' The exact string returned by IsDorvatraActive selects the branch, so both literals must
        ' change together.
        If IsDorvatraActive() = "Open an new dorvatra" Then Application.Run(Form1)
    End Sub

    Function IsDorvatraActive() As String
        If CheckIfProccesIsActive() = True Then
            Dim lHwnd As Integer
            lHwnd = FindWindow(vbNullString, "Dorvatra")
            BS.PostString(lHwnd, 1024, 0, "ProccesIsActive")
            Return "Open an Existing dorvatra"
        Else
            Return "Open an new dorvatra"
        End If
    End Function

    Private Function CheckIfProccesIsActive() As Boolean
        ' Process names match without the .exe extension, and the calling process counts too, so
        ' another Dorvatra makes two.
        Dim pName As String = "Dorvatra"
        Dim s As Process() = System.Diagnostics.Process.GetProcessesByName(pName)
        If s.Length > 1 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
