' Turns a screen location into captured text and hands it to Form1. Capture requests arrive two
' ways: the m_wMonitor component raises WEvent with a window handle and rectangle, or a registered
' hotkey delivers WM_HOTKEY to WndProc, which looks up the caret or cursor position and calls the
' same handler. The handler runs PerformCapture on the shared m_wCapture object and forwards
' non-empty results. Helpers unpack packed hotkey values and map setting strings to the monitor
' component's enum values.
Imports System.Runtime.InteropServices

Partial Public Class Capturing
    Inherits System.Windows.Forms.NativeWindow

    ''' <summary>
    ''' Each member is a distinct single bit, so values can be combined with Or and tested with And.
    ''' </summary>
    Enum E_CAPTURE_MASK
        E_CAPTURE_NONE = &H0
        E_CAPTURE_MOUSE = &H1
        E_CAPTURE_MOUSE_GEST = &H2
        E_CAPTURE_CARET = &H4
        E_CAPTURE_CURSOR = &H8
        E_CAPTURE_HOVER = &H10
        E_CAPTURE_HOTKEY = &H20
        E_CAPTURE_SELECTED_TEXT = &H40
    End Enum

    ''' <summary>
    ''' Kept for the object's lifetime so that PerformCapture and EndCaptureMonitoring work on the
    ''' same capture session.
    ''' </summary>
    Private m_wCapture As WCaptureXLib.IWCaptureX = New WCaptureXLib.WCaptureXClass
    ''' <summary>
    ''' WithEvents lets the Handles clause on m_wMonitor_WEvent receive this component's WEvent.
    ''' </summary>
    Private WithEvents m_wMonitor As WMonitorXLib.WMonitorXClass = New WMonitorXLib.WMonitorXClass
    Private m_captParams As CAPTURE_PARAMS = New CAPTURE_PARAMS

    ''' <summary>
    ''' WndProc compares an incoming WM_HOTKEY WParam with these ids to decide which position to
    ''' capture from.
    ''' </summary>
    Private m_nHotkeyCursorId As Int32
    Private m_nHotkeyCaretId As Int32
    Private m_nHotkeySelectedTextId As Int32

    ''' <summary>
    ''' These flag values match the modifier byte that Hotkey2MonitorParams reads from a packed
    ''' hotkey value.
    ''' </summary>
    Public Const HOTKEYF_ALT As Integer = &H4
    Public Const HOTKEYF_SHIFT As Integer = &H1
    Public Const HOTKEYF_CONTROL As Integer = &H2
    Public Const HOTKEYF_EXT As Integer = &H8
    Public Const WM_HOTKEY As Short = &H312

    ''' <summary>
    ''' Win32 call; after a successful registration, Windows posts WM_HOTKEY with WParam equal to id
    ''' to the window at hWnd.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="RegisterHotKey")> _
    Public Shared Function RegisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As Integer, ByVal virtualKey As Keys) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="UnregisterHotKey")> _
    Public Shared Function UnregisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean
    End Function


    Function LowWord(ByVal value As Integer) As Integer
        Return value And &HFFFFL
    End Function
    Function HighWord(ByVal value As Integer) As Integer
        ' Uses integer division, so for a non-negative value such as &H12345678 the result is
        ' &H1234.
        Return value \ &H10000
    End Function
    Function LowByte(ByVal value As Integer) As Integer
        Return value And &HFFL
    End Function
    Function HighByte(ByVal value As Integer) As Integer
        Return value \ &H100
    End Function


    ''' <summary>
    ''' dwHotkey holds the virtual key in its lowest byte and the modifier flags in the next byte.
    ''' For example, &amp;H0341 gives nKey = &amp;H41 and flags &amp;H03 (SHIFT and CONTROL), so
    ''' nModifier becomes W_KEY_SHIFT Or W_KEY_CTRL.
    ''' </summary>
    Private Sub Hotkey2MonitorParams(ByVal dwHotkey, ByRef nModifier, ByRef nKey)
        Dim nHotkeyModifier As Int32
        nModifier = 0
        nKey = LowByte(LowWord(dwHotkey))
        nHotkeyModifier = HighByte(LowWord(dwHotkey))

        ' A non-zero And result counts as True, so each flag is tested on its own and the matching
        ' monitor key bits are combined.
        If HOTKEYF_ALT And nHotkeyModifier Then
            nModifier = nModifier Or WMonitorXLib.W_KEY.W_KEY_ALT
        End If
        If HOTKEYF_CONTROL And nHotkeyModifier Then
            nModifier = nModifier Or WMonitorXLib.W_KEY.W_KEY_CTRL
        End If
        If HOTKEYF_EXT And nHotkeyModifier Then
            nModifier = nModifier Or WMonitorXLib.W_KEY.W_KEY_WIN
        End If
        If HOTKEYF_SHIFT And nHotkeyModifier Then
            nModifier = nModifier Or WMonitorXLib.W_KEY.W_KEY_SHIFT
        End If
    End Sub


    ''' <summary>
    ''' Every capture path ends here, including the hotkey branches in WndProc. An empty captured
    ''' text ends the call early, so Form1 only receives non-empty results.
    ''' </summary>
    Private Sub m_wMonitor_WEvent(ByVal hwnd As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) Handles m_wMonitor.WEvent
        Dim wResult As WCaptureXLib.WResult
        wResult = PerformCapture(hwnd, x1, y1, x2, y2)
        Dim sLeftContext, sParagraph As String
        Dim scapturedFullText As String = wResult.Text
        sLeftContext = wResult.LeftContext
        Dim sRightContext As String = wResult.RightContext
        sParagraph = wResult.Paragraph

        If scapturedFullText = String.Empty Then
            Exit Sub
        End If

        Form1.ReciveCapturedDataFromDll(scapturedFullText, sLeftContext, sRightContext, sParagraph)
    End Sub

    ''' <summary>
    ''' Returns the result of the last Capture call. If the first call, made with the base options,
    ''' yields empty text, it is repeated once with W_OPT_ALL_LANGS added.
    ''' </summary>
    Private Function PerformCapture(ByVal hwnd As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As WCaptureXLib.WResult
        ' Local variables
        Dim wInput As WCaptureXLib.WInput
        Dim wResult As WCaptureXLib.WResult
        Dim scapturedFullText As String

        Dim nOptions As Integer

        nOptions = 0
        nOptions = nOptions Or WCaptureXLib.W_INPUT_OPTION.W_BCTL_SYNT
        nOptions = nOptions Or WCaptureXLib.W_INPUT_OPTION.W_MODE_WORDWHEEL
        nOptions = nOptions Or WCaptureXLib.W_INPUT_OPTION.W_OUTPUT_MATCHPOS

        wInput = New WCaptureXLib.WInput

        wInput.Hwnd = hwnd
        wInput.StartX = x1
        wInput.StartY = y1
        wInput.EndX = x2
        wInput.EndY = y2
        wInput.Options = nOptions
        ' Asks for one word of context on each side; these are returned as LeftContext and
        ' RightContext.
        wInput.ContextWordsLeft = 1
        wInput.ContextWordsRight = 1

        wResult = m_wCapture.Capture(wInput)

        scapturedFullText = wResult.Text
        If scapturedFullText = String.Empty Then
            nOptions = nOptions Or WCaptureXLib.W_INPUT_OPTION.W_OPT_ALL_LANGS
            wInput.Options = nOptions
            wResult = m_wCapture.Capture(wInput)
            scapturedFullText = wResult.Text
        End If

        Return wResult
    End Function

    Private Sub CaptureFullText(ByVal x As Integer, ByVal y As Integer)
        Dim uic As New WCaptureXLib.UIControl
        uic.CreateFromScreenPoint(x, y)

        Dim scapturedFullText As String = uic.Value

        If scapturedFullText = String.Empty Then
            scapturedFullText = uic.Name
        End If
    End Sub

    ''' <summary>
    ''' A WM_HOTKEY message is handled here and not passed to the base class. All other messages go
    ''' to MyBase.WndProc. Each hotkey turns one point into a zero-size rectangle (x, y, x, y) for
    ''' the capture handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim wCapture As WCaptureXLib.IWCaptureX = New WCaptureXLib.WCaptureXClass
        Dim hwnd, x, y As Integer

        If m.Msg = WM_HOTKEY Then
            Select Case m.WParam.ToInt32
                Case Me.m_nHotkeyCaretId
                    wCapture.GetCaretInfo(hwnd, x, y)
                    m_wMonitor_WEvent(hwnd, x, y, x, y)

                Case Me.m_nHotkeyCursorId
                    wCapture.GetCursorInfo(hwnd, x, y)
                    m_wMonitor_WEvent(hwnd, x, y, x, y)

                ' The selected-text hotkey also uses the caret position.
                Case Me.m_nHotkeySelectedTextId
                    wCapture.GetCaretInfo(hwnd, x, y)
                    m_wMonitor_WEvent(hwnd, x, y, x, y)
            End Select
        Else
            MyBase.WndProc(m)
        End If
    End Sub


    ''' <summary>
    ''' Returns True only if StartMonitoring completes.
    ''' </summary>
    Public Function StartCaptureMonitoring() As Boolean
        ' Exceptions from StartMonitoring do not reach the caller of this function, which gets
        ' False instead.
        Try
            StartMonitoring()
            Return True
        Catch ex As Exception

        End Try
    End Function

    Public Function EndCaptureMonitoring() As Boolean
        m_wMonitor.Stop()
        m_wCapture.EndCaptureSession()
    End Function
    ''' <summary>
    ''' Calls StartMonitoring directly, so unlike StartCaptureMonitoring its exceptions reach the
    ''' caller.
    ''' </summary>
    Public Function RestartCaptureMonitoring() As Boolean
        EndCaptureMonitoring()
        StartMonitoring()
    End Function
    ''' <summary>
    ''' Maps a setting name to a mouse trigger; any name not listed, including Nothing, falls back
    ''' to W_MOUSE_RIGHT.
    ''' </summary>
    Private Function MouseButton(ByVal MouseSelection) As WMonitorXLib.W_MOUSE
        Select Case MouseSelection
            Case Is = "ButtonMask"
                Return WMonitorXLib.W_MOUSE.W_MOUSE_ALL
            Case Is = "DoubleClick"
                Return WMonitorXLib.W_MOUSE.W_MOUSE_DBLCLK
            Case Is = "Left"
                Return WMonitorXLib.W_MOUSE.W_MOUSE_LEFT
            Case Is = "Middle"
                Return WMonitorXLib.W_MOUSE.W_MOUSE_MIDDLE
            Case Is = "Right"
                Return WMonitorXLib.W_MOUSE.W_MOUSE_RIGHT
            Case Else
                Return WMonitorXLib.W_MOUSE.W_MOUSE_RIGHT
        End Select
    End Function
    Private Function KeyBoardButton(ByVal KeyBoardSelection) As WMonitorXLib.W_KEY
        ' Removing "+" lets "Shift+Alt+Ctrl" match "ShiftAltCtrl". The order of the names still
        ' matters: "Alt+Shift" becomes "AltShift", which is not listed and falls back to
        ' W_KEY_CTRL.
        KeyBoardSelection = KeyBoardSelection.ToString.Replace("+", "")
        Select Case KeyBoardSelection
            Case Is = "Alt"
                Return WMonitorXLib.W_KEY.W_KEY_ALT
            Case Is = "AltCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_ALT_CTRL
            Case Is = "Ctrl"
                Return WMonitorXLib.W_KEY.W_KEY_CTRL
            Case Is = "None"
                Return WMonitorXLib.W_KEY.W_KEY_NONE
            Case Is = "Shift"
                Return WMonitorXLib.W_KEY.W_KEY_SHIFT
            Case Is = "ShiftAlt"
                Return WMonitorXLib.W_KEY.W_KEY_SHIFT_ALT
            Case Is = "ShiftAltCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_SHIFT_ALT_CTRL
            Case Is = "ShiftCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_SHIFT_CTRL
            Case Is = "Win"
                Return WMonitorXLib.W_KEY.W_KEY_WIN
            Case Is = "WinAlt"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_ALT
            Case Is = "WinAltCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_ALT_CTRL
            Case Is = "WinCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_CTRL
            Case Is = "WinShift"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_SHIFT
            Case Is = "WinShiftAlt"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_SHIFT_ALT
            Case Is = "WinShiftAltCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_SHIFT_ALT_CTRL
            Case Is = "WinShiftCtrl"
                Return WMonitorXLib.W_KEY.W_KEY_WIN_SHIFT_CTRL
            Case Else
                Return WMonitorXLib.W_KEY.W_KEY_CTRL
        End Select
    End Function
End Class


''' <summary>
''' Holds public fields only, with no behaviour; Capturing keeps one instance in m_captParams.
''' </summary>
Public Class CAPTURE_PARAMS
    Public dwCaptureMask As Integer
    Public wKey As WMonitorXLib.W_KEY
    Public wMouse As WMonitorXLib.W_MOUSE
    Public wLineStyle As WMonitorXLib.W_LINE_STYLE
    Public color As Integer
    Public dwIdleTime As Integer
    Public dwHotkeyCursor As Integer
    Public dwHotkeyCaret As Integer
    Public dwHotkeySelectedText As Integer
End Class
