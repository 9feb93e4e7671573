''' <summary>
''' Carries a string to another window as posted messages, one character in each LParam and a zero
''' at the end, and puts it back together on the receiving side.
''' </summary>
Public Class BuildString

    Private Declare Auto Function PostMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean

    Public Event StringOK(ByVal Result As String)

    Private Received As String = ""

    Public Sub PostString(ByVal hWnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal Text As String)
        For Each Character As Char In Text
            PostMessage(New IntPtr(hWnd), Msg, New IntPtr(wParam), New IntPtr(AscW(Character)))
        Next
        PostMessage(New IntPtr(hWnd), Msg, New IntPtr(wParam), IntPtr.Zero)
    End Sub

    Public Sub ReceiveString(ByVal lParam As IntPtr)
        If lParam = IntPtr.Zero Then
            RaiseEvent StringOK(Received)
            Received = ""
        Else
            Received &= ChrW(lParam.ToInt32)
        End If
    End Sub

End Class
