' Stand-in for the WCaptureX capture of a screen text-capture engine, which can't be had here. It
' reads the text of this program's own controls: the word under a point, with its context.

''' <summary>
''' Hints to the engine on how to read the text; this stand-in reads every control the same way.
''' </summary>
Public Enum W_INPUT_OPTION
    W_BCTL_SYNT = &H1
    W_MODE_WORDWHEEL = &H2
    W_OUTPUT_MATCHPOS = &H4
    W_OPT_ALL_LANGS = &H8
End Enum

Public Class WInput
    Public Hwnd As Integer
    Public StartX As Integer
    Public StartY As Integer
    Public EndX As Integer
    Public EndY As Integer
    Public Options As Integer
    Public ContextWordsLeft As Integer
    Public ContextWordsRight As Integer
End Class

Public Class WResult
    Public Text As String = ""
    Public LeftContext As String = ""
    Public RightContext As String = ""
    Public Paragraph As String = ""
End Class

Public Interface IWCaptureX
    Function Capture(ByVal input As WInput) As WResult
    Sub EndCaptureSession()
    Sub GetCursorInfo(ByRef hwnd As Integer, ByRef x As Integer, ByRef y As Integer)
    Sub GetCaretInfo(ByRef hwnd As Integer, ByRef x As Integer, ByRef y As Integer)
End Interface

Public Class WCaptureXClass
    Implements IWCaptureX

    ''' <summary>
    ''' Takes the word of the window's text under the screen point (StartX, StartY). Text stays empty
    ''' where the point falls on no word.
    ''' </summary>
    Public Function Capture(ByVal input As WInput) As WResult Implements IWCaptureX.Capture
        Dim result As New WResult
        Dim window As Control = Control.FromHandle(New IntPtr(input.Hwnd))
        If window Is Nothing Then Return result
        Dim index As Integer = CharIndexAt(window, window.PointToClient(New Point(input.StartX, input.StartY)))
        Dim words As Match() = Regex.Matches(window.Text, "\w+").Cast(Of Match).ToArray
        For i As Integer = 0 To words.Length - 1
            If index >= words(i).Index AndAlso index < words(i).Index + words(i).Length Then
                result.Text = words(i).Value
                Dim first As Integer = Math.Max(0, i - input.ContextWordsLeft)
                result.LeftContext = String.Join(" ", words.Skip(first).Take(i - first))
                result.RightContext = String.Join(" ", words.Skip(i + 1).Take(input.ContextWordsRight))
                result.Paragraph = window.Text
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' A text box tells the index itself; other controls are measured as one line of text.
    ''' </summary>
    Private Function CharIndexAt(ByVal window As Control, ByVal point As Point) As Integer
        If TypeOf window Is TextBoxBase Then Return DirectCast(window, TextBoxBase).GetCharIndexFromPosition(point)
        For length As Integer = 1 To window.Text.Length
            If TextRenderer.MeasureText(window.Text.Substring(0, length), window.Font, Size.Empty, TextFormatFlags.NoPadding).Width > point.X Then Return length - 1
        Next
        Return -1
    End Function

    Public Sub EndCaptureSession() Implements IWCaptureX.EndCaptureSession
        ' Capture keeps nothing between calls, so a session has nothing to end.
    End Sub

    Public Sub GetCursorInfo(ByRef hwnd As Integer, ByRef x As Integer, ByRef y As Integer) Implements IWCaptureX.GetCursorInfo
        Dim p As Point = Control.MousePosition
        Dim window As Control = UIControl.ControlAt(p)
        hwnd = If(window Is Nothing, 0, window.Handle.ToInt32)
        x = p.X
        y = p.Y
    End Sub

    ''' <summary>
    ''' The caret of the focused text box, in screen points; no window when no text box has focus.
    ''' </summary>
    Public Sub GetCaretInfo(ByRef hwnd As Integer, ByRef x As Integer, ByRef y As Integer) Implements IWCaptureX.GetCaretInfo
        Dim box As TextBoxBase = TryCast(If(Form.ActiveForm Is Nothing, Nothing, Form.ActiveForm.ActiveControl), TextBoxBase)
        hwnd = 0
        If box Is Nothing Then Exit Sub
        Dim p As Point = box.PointToScreen(box.GetPositionFromCharIndex(box.SelectionStart))
        hwnd = box.Handle.ToInt32
        x = p.X
        y = p.Y
    End Sub
End Class

Public Class UIControl
    Private Found As Control

    Public Sub CreateFromScreenPoint(ByVal x As Integer, ByVal y As Integer)
        Found = ControlAt(New Point(x, y))
    End Sub

    ''' <summary>
    ''' What the user typed or chose: the text of a text box or a combo box, else empty.
    ''' </summary>
    Public ReadOnly Property Value As String
        Get
            Return If(TypeOf Found Is TextBoxBase OrElse TypeOf Found Is ComboBox, Found.Text, "")
        End Get
    End Property

    Public ReadOnly Property Name As String
        Get
            Return If(Found Is Nothing, "", Found.Text)
        End Get
    End Property

    ''' <summary>
    ''' The innermost control of this program's visible windows under the screen point.
    ''' </summary>
    Friend Shared Function ControlAt(ByVal p As Point) As Control
        For Each window As Form In Application.OpenForms
            If window.Visible AndAlso window.Bounds.Contains(p) Then
                Dim found As Control = window
                Dim child As Control = window.GetChildAtPoint(window.PointToClient(p))
                While child IsNot Nothing
                    found = child
                    child = found.GetChildAtPoint(found.PointToClient(p))
                End While
                Return found
            End If
        Next
        Return Nothing
    End Function
End Class
