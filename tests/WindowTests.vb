''' <summary>
''' Form1 and FullTextForm draw their own pin, minimize and close buttons. These tests click PinBt,
''' MinBt and CloseBt with the real mouse and wait for each effect. They also send WM_NCHITTEST
''' straight to the form, so that the top strip answers as a caption and the area below Panel1's top
''' answers as client.
''' </summary>
Public Class WindowTests
    Public Shared ReadOnly Property BorderlessWindows As TheoryData(Of String)
        Get
            Return New TheoryData(Of String) From {"Form1", "FullTextForm"}
        End Get
    End Property

    ''' <summary>
    ''' The window shown at its normal size, once the window manager has placed it.
    ''' </summary>
    Private Shared Function Window(ByVal name As String) As Form
        ' DirectCast gives the two branches of If the common type Form.
        Dim form As Form = If(name = "Form1", DirectCast(TeltaBex.My.Forms.Form1, Form), TeltaBex.My.Forms.FullTextForm)
        form.Show()
        form.WindowState = FormWindowState.Normal
        ' The wait lets the window manager finish placing the window before any click lands on it.
        WaitFor(Function() form.WindowState = FormWindowState.Normal)
        WaitFor(Function() False, 0.3)
        Return form
    End Function

    <Theory, MemberData(NameOf(BorderlessWindows))>
    Public Sub PinMinimizeAndCloseButtons(ByVal name As String)
        Ui.Run(Sub()
                   Dim form As Form = Window(name)
                   ' The window starts unpinned, so the first click must pin it.
                   form.TopMost = False
                   Dim unpinned As Image = DirectCast(form.Controls("PinBt"), PictureBox).Image
                   Click(form.Controls("PinBt"))
                   Assert.True(WaitFor(Function() form.TopMost))
                   ' Pinning swaps the button's image.
                   Assert.NotSame(unpinned, DirectCast(form.Controls("PinBt"), PictureBox).Image)
                   Click(form.Controls("PinBt"))
                   Assert.True(WaitFor(Function() Not form.TopMost))
                   Click(form.Controls("MinBt"))
                   Assert.True(WaitFor(Function() form.WindowState = FormWindowState.Minimized))
                   ' A minimized window's buttons can't be clicked on the screen, so the window is
                   ' restored before Close is clicked.
                   Window(name)
                   Click(form.Controls("CloseBt"))
                   Assert.True(WaitFor(Function() Not form.Visible))
               End Sub)
    End Sub

    <Theory, MemberData(NameOf(BorderlessWindows))>
    Public Sub TopStripAnswersAsCaption(ByVal name As String)
        Ui.Run(Sub()
                   Dim form As Form = Window(name)
                   Dim hitTest = Function(y As Integer) As Integer
                                     Dim p As Point = form.PointToScreen(New Point(100, y))
                                     ' &H84 is WM_NCHITTEST. Its lParam packs the screen y into
                                     ' the high word and x into the low word, so (120, 300) gives
                                     ' (300 << 16) Or 120.
                                     Dim m As Message = Message.Create(form.Handle, &H84, IntPtr.Zero, New IntPtr((p.Y << 16) Or p.X))
                                     ' OnMessage hands the message straight to the form's window
                                     ' procedure, and the answer comes back in m.Result.
                                     form.WindowTarget.OnMessage(m)
                                     Return m.Result.ToInt32
                                 End Function
                   ' 2 is HTCAPTION, so the strip at y 5 can drag the borderless window.
                   Assert.Equal(2, hitTest(5))
                   ' 1 is HTCLIENT, which is what the area from Panel1's top down answers.
                   Assert.Equal(1, hitTest(form.Controls("Panel1").Top + 5))
               End Sub)
    End Sub
End Class
