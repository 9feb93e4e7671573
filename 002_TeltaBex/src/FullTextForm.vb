' A window whose strip above Panel1 acts as a title bar, with image buttons for close, minimize,
' help, sharing and pinning. WndProc intercepts two messages before the base class sees them: hit
' tests go to FakeCaptionForCaptionlessWindow, and the WM_USER message from a second instance goes
' to BS. Each button swaps between a normal and a highlighted image on hover and leave. Clicks
' minimize or hide the form, open web pages in the default browser, or toggle whether the window
' stays on top.
Partial Public Class FullTextForm
    ''' <summary>
    ''' Recomputed on every hit test, so it follows changes to the form width and to Panel1's
    ''' position without other bookkeeping.
    ''' </summary>
    Private rcCaption As Rectangle

    Private WithEvents BS As New BuildString


    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The caption spans the full form width down to Panel1.Top. With Width 400 and Panel1.Top
        ' 30 the rectangle is (0,0,400,30), so a client point (50,10) drags the window and (50,40)
        ' does not. Exit Sub keeps the base hit test from overwriting m.Result.
        If (m.Msg = WM_NCHITTEST) Then rcCaption = New Rectangle(0, 0, Width, Panel1.Top) : FakeCaptionForCaptionlessWindow(Me, m, rcCaption) : Exit Sub
        ' 1024 is WM_USER, the same number IsDorvatraActive posts to this window when another
        ' instance starts. Its LParam goes to BS.ReceiveString, and base handling is skipped.
        If (m.Msg = 1024) Then BS.ReceiveString(m.LParam) : Exit Sub
        MyBase.WndProc(m)
    End Sub

#Region "CloseBt"
    Private Sub CloseBt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseDown
        CloseBt.Image = My.Resources.CloseOver
    End Sub

    Private Sub CloseBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseBt.MouseHover
        CloseBt.Image = My.Resources.CloseOver
    End Sub

    Private Sub CloseBt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseUp
        CloseBt.Image = My.Resources.Close
    End Sub

    Private Sub CloseBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseClick
        ' The form is only hidden, never closed, so it and its window handle stay alive, and it
        ' keeps the minimized state if shown again.
        Me.WindowState = FormWindowState.Minimized
        Me.Hide()
    End Sub

    Private Sub CloseBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseBt.MouseLeave
        CloseBt.Image = My.Resources.Close
    End Sub
#End Region

#Region "MinBt"
    Private Sub MinBt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinBt.MouseDown
        MinBt.Image = My.Resources.MinimizeOver
    End Sub

    Private Sub MinBt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinBt.MouseUp
        MinBt.Image = My.Resources.Minimize
    End Sub

    Private Sub MinBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinBt.MouseHover
        MinBt.Image = My.Resources.MinimizeOver
    End Sub

    Private Sub MinBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinBt.MouseLeave
        MinBt.Image = My.Resources.Minimize
    End Sub

    Private Sub MinBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinBt.MouseClick
        ' MouseUp, not this handler, restores the normal image.
        Me.WindowState = FormWindowState.Minimized
    End Sub
#End Region

#Region "HelpBt"
    Private Sub HelpBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBt.MouseHover
        HelpBt.Image = My.Resources.HelpOver
    End Sub

    Private Sub HelpBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBt.MouseLeave
        HelpBt.Image = My.Resources.Help
    End Sub
    Private Sub HelpBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HelpBt.MouseClick
        ' HelpBt has no MouseDown or MouseUp handlers, so the highlight set here stays until
        ' MouseLeave.
        HelpBt.Image = My.Resources.HelpOver
        ' Process.Start with a web address goes through the shell, which opens it in the default
        ' browser.
        System.Diagnostics.Process.Start("http://www.translate-app.example/FAQs.aspx")
    End Sub
#End Region

#Region "FaceBt"
    Private Sub FaceBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FaceBt.MouseHover
        FaceBt.Image = My.Resources.FacebookOver
    End Sub

    Private Sub FaceBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FaceBt.MouseLeave
        FaceBt.Image = My.Resources.Facebook
    End Sub
    Private Sub FaceBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FaceBt.MouseClick
        FaceBt.Image = My.Resources.FacebookOver
        System.Diagnostics.Process.Start("http://www.facebook.com/sharer.php?u=http://www.translate-app.example")
    End Sub
#End Region

#Region "TwiBt"
    Private Sub TwiBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TwiBt.MouseHover
        TwiBt.Image = My.Resources.TwitterlOver
    End Sub

    Private Sub TwiBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TwiBt.MouseLeave
        TwiBt.Image = My.Resources.Twitter
    End Sub

    Private Sub TwiBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TwiBt.MouseClick
        TwiBt.Image = My.Resources.TwitterlOver
        System.Diagnostics.Process.Start("http://twitter.com/?status=Hi, Get A Free Translation Software!, http://www.translate-app.example")
    End Sub

#End Region

#Region "PinBt"
    Private Sub PinBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PinBt.MouseHover
        ' While pinned, the PinDown image must stay, so hover and leave change the image only when
        ' TopMost is off.
        If Me.TopMost = False Then PinBt.Image = My.Resources.PinOver
    End Sub

    Private Sub PinBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PinBt.MouseLeave
        If Me.TopMost = False Then PinBt.Image = My.Resources.Pin
    End Sub

    Private Sub PinBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PinBt.MouseClick
        ' Each click flips TopMost, and the image follows: PinDown while pinned and Pin once
        ' released.
        If Me.TopMost = False Then
            PinBt.Image = My.Resources.PinDown
            Me.TopMost = True
        Else
            PinBt.Image = My.Resources.Pin
            Me.TopMost = False
        End If

    End Sub
#End Region
End Class
