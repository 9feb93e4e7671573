' Stand-in for the WMonitorX monitor of a screen text-capture engine, which can't be had here. It
' watches the mouse over this program's own windows only, on the UI thread, and raises WEvent at
' the point where a word is to be captured.

''' <summary>
''' Shift, Ctrl, Alt and Win are single bits, so the pairs and triples are their Or.
''' </summary>
Public Enum W_KEY
    W_KEY_NONE = 0
    W_KEY_SHIFT = 1
    W_KEY_CTRL = 2
    W_KEY_SHIFT_CTRL = 3
    W_KEY_ALT = 4
    W_KEY_SHIFT_ALT = 5
    W_KEY_ALT_CTRL = 6
    W_KEY_SHIFT_ALT_CTRL = 7
    W_KEY_WIN = 8
    W_KEY_WIN_SHIFT = 9
    W_KEY_WIN_CTRL = 10
    W_KEY_WIN_SHIFT_CTRL = 11
    W_KEY_WIN_ALT = 12
    W_KEY_WIN_SHIFT_ALT = 13
    W_KEY_WIN_ALT_CTRL = 14
    W_KEY_WIN_SHIFT_ALT_CTRL = 15
End Enum

Public Enum W_MOUSE
    W_MOUSE_LEFT = 1
    W_MOUSE_RIGHT = 2
    W_MOUSE_MIDDLE = 4
    W_MOUSE_ALL = 7
    W_MOUSE_DBLCLK = 8
End Enum

Public Enum W_LINE_STYLE
    W_LINE_NONE = 0
End Enum

Public Class WMonitorXClass
    Implements IMessageFilter

    Public Event WEvent(ByVal hwnd As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)

    ' The engine runs one monitor for the whole program, whichever object started it.
    Private Shared Running As WMonitorXClass
    Private Const CAPTURE_HOVER As Integer = &H10
    Private CaptureMask As Integer
    Private Key As W_KEY
    Private Mouse As W_MOUSE
    Private WinDown As Boolean
    Private HoverHwnd As IntPtr
    Private WithEvents HoverTimer As New Timer

    ''' <summary>
    ''' idleTime is in milliseconds: how long the mouse must rest before a hover capture.
    ''' </summary>
    Public Sub Start(ByVal captureMask As Integer, ByVal key As W_KEY, ByVal mouse As W_MOUSE, ByVal idleTime As Integer)
        [Stop]()
        Me.CaptureMask = captureMask
        Me.Key = key
        Me.Mouse = mouse
        If (captureMask And CAPTURE_HOVER) <> 0 Then HoverTimer.Interval = idleTime
        Running = Me
        Application.AddMessageFilter(Me)
    End Sub

    Public Sub [Stop]()
        If Running Is Nothing Then Exit Sub
        Application.RemoveMessageFilter(Running)
        Running.HoverTimer.Stop()
        Running = Nothing
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Select Case m.Msg
            Case &H100, &H101 ' WM_KEYDOWN, WM_KEYUP: ModifierKeys has no Win key
                If m.WParam.ToInt32 = Keys.LWin OrElse m.WParam.ToInt32 = Keys.RWin Then WinDown = (m.Msg = &H100)
            Case &H200 ' WM_MOUSEMOVE: the idle time starts again
                HoverTimer.Stop()
                HoverHwnd = m.HWnd
                If (CaptureMask And CAPTURE_HOVER) <> 0 Then HoverTimer.Start()
            Case &H2A3 ' WM_MOUSELEAVE
                HoverTimer.Stop()
            Case &H201, &H203, &H204, &H207 ' left, left double, right and middle button down
                Dim button As W_MOUSE = If(m.Msg = &H201, W_MOUSE.W_MOUSE_LEFT, If(m.Msg = &H203, W_MOUSE.W_MOUSE_DBLCLK, If(m.Msg = &H204, W_MOUSE.W_MOUSE_RIGHT, W_MOUSE.W_MOUSE_MIDDLE)))
                If (button And Mouse) <> 0 AndAlso PressedKeys() = Key Then Raise(m.HWnd)
        End Select
        Return False
    End Function

    Private Function PressedKeys() As W_KEY
        Dim modifiers As Keys = Control.ModifierKeys
        Dim keys As W_KEY = If(WinDown, W_KEY.W_KEY_WIN, W_KEY.W_KEY_NONE)
        If (modifiers And Windows.Forms.Keys.Shift) <> 0 Then keys = keys Or W_KEY.W_KEY_SHIFT
        If (modifiers And Windows.Forms.Keys.Control) <> 0 Then keys = keys Or W_KEY.W_KEY_CTRL
        If (modifiers And Windows.Forms.Keys.Alt) <> 0 Then keys = keys Or W_KEY.W_KEY_ALT
        Return keys
    End Function

    Private Sub HoverTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles HoverTimer.Tick
        HoverTimer.Stop()
        Raise(HoverHwnd)
    End Sub

    ''' <summary>
    ''' As with the engine's event, which comes through COM, a handler's exception goes back to the
    ''' monitor: it writes it to the error output and goes on watching.
    ''' </summary>
    Private Sub Raise(ByVal hwnd As IntPtr)
        Dim p As Point = Control.MousePosition
        Try
            RaiseEvent WEvent(hwnd.ToInt32, p.X, p.Y, p.X, p.Y)
        Catch ex As Exception
            Console.Error.WriteLine(ex)
        End Try
    End Sub
End Class
