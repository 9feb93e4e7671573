Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Security.Permissions
<System.Runtime.InteropServices.ComVisibleAttribute(True)> _
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")> _
Partial Public Class Form1

    Private rcCaption As Rectangle
    Private WithEvents BS As New BuildString

    Protected Overrides Sub WndProc(ByRef m As Message)
        Const WM_NCHITTEST As Integer = 132
        Const WM_USER As Integer = 1024
        Select Case m.Msg
            Case WM_NCHITTEST
                rcCaption = New Rectangle(0, 0, Width, Panel1.Top)
                ApiHitTestHandling.FakeCaptionForCaptionlessWindow(Me, m, rcCaption)
            Case WM_USER
                BS.ReceiveString(m.LParam)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    ''' <summary>
    ''' Each picture button swaps to its "Over" image on press or hover and back to its normal image
    ''' on release or leave; the handlers below for the other buttons follow the same pattern.
    ''' </summary>
    Private Sub CloseBt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseDown
        CloseBt.Image = My.Resources.CloseOver
    End Sub

    Private Sub CloseBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseBt.MouseHover
        CloseBt.Image = My.Resources.CloseOver
    End Sub

    Private Sub CloseBt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseUp
        CloseBt.Image = My.Resources.Close
    End Sub

    ''' <summary>
    ''' The close button does not end the process: the form is minimized and then hidden. It stays
    ''' reachable through NotifyIcon1 and its menu, and BS_StringOK can restore it.
    ''' </summary>
    Private Sub CloseBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CloseBt.MouseClick
        Me.WindowState = FormWindowState.Minimized
        Me.Hide()
    End Sub

    Private Sub CloseBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseBt.MouseLeave
        CloseBt.Image = My.Resources.Close
    End Sub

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

    ''' <summary>
    ''' Unlike the close button, this only minimizes the form and leaves it visible, so it can still
    ''' be restored the normal way.
    ''' </summary>
    Private Sub MinBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MinBt.MouseClick
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub HelpBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBt.MouseHover
        HelpBt.Image = My.Resources.HelpOver
    End Sub

    Private Sub HelpBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBt.MouseLeave
        HelpBt.Image = My.Resources.Help
    End Sub

    ''' <summary>
    ''' Process.Start with a web address hands it to the shell, so the page opens in the default
    ''' external browser, not in WebBrowser1.
    ''' </summary>
    Private Sub HelpBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HelpBt.MouseClick
        HelpBt.Image = My.Resources.HelpOver
        Process.Start("http://www.dorvatra.example/FAQs.aspx")

    End Sub

    Private Sub FaceBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles FaceBt.MouseHover
        FaceBt.Image = My.Resources.FacebookOver
    End Sub

    Private Sub FaceBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FaceBt.MouseLeave
        FaceBt.Image = My.Resources.Facebook
    End Sub

    Private Sub FaceBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FaceBt.MouseClick
        FaceBt.Image = My.Resources.FacebookOver
        Process.Start("http://www.facebook.com/sharer.php?u=http://www.dorvatra.example")
    End Sub

    Private Sub TwiBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles TwiBt.MouseHover
        TwiBt.Image = My.Resources.TwitterlOver
    End Sub

    Private Sub TwiBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TwiBt.MouseLeave
        TwiBt.Image = My.Resources.Twitter
    End Sub

    Private Sub TwiBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TwiBt.MouseClick
        TwiBt.Image = My.Resources.TwitterlOver
        Process.Start("http://twitter.com/?status=Hi, Get A Free Translation Software!, http://www.dorvatra.example")
    End Sub

    Private Sub MailBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles MailBt.MouseHover
        MailBt.Image = My.Resources.MailOver
    End Sub

    Private Sub MailBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MailBt.MouseLeave
        MailBt.Image = My.Resources.Mail
    End Sub

    ''' <summary>
    ''' Unlike the share buttons, this page loads inside the embedded WebBrowser1 and replaces the
    ''' current page. WebBrowser1_DocumentCompleted then runs again for the new page.
    ''' </summary>
    Private Sub MailBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MailBt.MouseClick
        MailBt.Image = My.Resources.MailOver
        Dim MailUrl As String = "http://client.dorvatra.example/Mail.aspx"
        WebBrowser1.Navigate(MailUrl)

    End Sub

    ''' <summary>
    ''' The hover image changes only while the form is unpinned, so hovering never overwrites the
    ''' PinDown image shown while pinned.
    ''' </summary>
    Private Sub PinBt_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PinBt.MouseHover

        If TopMost = False Then
            PinBt.Image = My.Resources.PinOver
        End If

    End Sub

    Private Sub PinBt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PinBt.MouseLeave

        If TopMost = False Then
            PinBt.Image = My.Resources.Pin
        End If

    End Sub

    ''' <summary>
    ''' Toggles always-on-top, and the image follows the new state: PinDown while pinned, Pin after
    ''' release.
    ''' </summary>
    Private Sub PinBt_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PinBt.MouseClick
        If TopMost = False Then
            PinBt.Image = My.Resources.PinDown
            TopMost = True
        Else
            PinBt.Image = My.Resources.Pin
            TopMost = False
        End If
    End Sub


    ''' <summary>
    ''' With no network available, startup does nothing. If a stored user id exists, capture
    ''' monitoring starts at once. Otherwise the login page loads, and monitoring starts later from
    ''' WebBrowser1_DocumentCompleted once an id has been stored.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If IsConnectedToInternet() = True Then
            If IsUserRegistred() = True Then
                ' Setting ObjectForScripting to this form lets script in the loaded page call its
                ' public members, such as RegisterUser, Speech and SetWindowOnTop. This relies on
                ' the ComVisible attribute on the class.
                Me.WebBrowser1.ObjectForScripting = Me
                Dim Monitor As New Capturing

                Monitor.StartCaptureMonitoring()

            Else
                Me.WebBrowser1.ObjectForScripting = Me
                Dim FacebookLoginUrl As String = "http://client.dorvatra.example/FacebookService.aspx"
                WebBrowser1.Navigate(FacebookLoginUrl)

            End If
        Else
        End If

    End Sub


    ''' <summary>
    ''' Only the exact result "ProccesIsActive" has any effect; all other strings are ignored. A
    ''' minimized form is maximized and shown again, since the close button may have hidden it. In
    ''' every matching case the form is brought forward and focused.
    ''' </summary>
    Private Sub BS_StringOK(ByVal Result As String) Handles BS.StringOK

        If Result = "ProccesIsActive" Then
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Maximized
                Me.Show()
            End If
            Me.BringToFront()
            Me.Focus()

        End If

    End Sub


    ''' <summary>
    ''' Passes the same key twice to the preference reader and returns the stored id as is.
    ''' </summary>
    Private Function GetUserId() As String

        Dim Pref As New PrefrenceHandller
        Return Pref.GetPrefValue("Dorvatra_UserId", "Dorvatra_UserId")

    End Function


    ''' <summary>
    ''' The user counts as registered only when the stored id is non-empty. For example, "" gives
    ''' False and "12" gives True.
    ''' </summary>
    Private Function IsUserRegistred() As Boolean

        Dim Pref As New PrefrenceHandller
        Dim UserId As String = Pref.GetPrefValue("Dorvatra_UserId", "Dorvatra_UserId")
        If UserId = "" Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Meant to be called from page script. A rate of -2 speaks somewhat slower than SAPI's default
    ''' of 0. In VB, comparing a string with Nothing treats Nothing as "", so both Nothing and ""
    ''' skip speaking. Any failure, such as no speech engine being available, is swallowed silently.
    ''' </summary>
    Public Sub Speech(ByVal word As String)

        Try
            Dim voice As New SpeechLib.SpVoice
            voice.Rate = -2
            If word <> Nothing Then
                voice.Speak(word, SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)

            End If
        Catch ex As Exception

        End Try

    End Sub

    Public Sub GoFullTranslation()

        FullTextForm.Show()
        FullTextForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Called from page script after login. Once the id is stored, IsUserRegistred returns True on
    ''' the next start, and the next DocumentCompleted fills the page and starts monitoring.
    ''' </summary>
    Public Sub RegisterUser(ByVal DorvatraUserId)

        Dim Pref As New PrefrenceHandller
        Pref.ChangePref("Dorvatra_UserId", DorvatraUserId)

    End Sub

    Public Sub OpenFacebookPage()

        BrowserForm.Show()
        BrowserForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Called with the captured text. It fills the page's word box and context element, then clicks
    ''' the page's GoBt button so the page's own script does the work. The loaded page must contain
    ''' elements with the ids ContextExp, myTextBox and GoBt, because GetElementById returns Nothing
    ''' for a missing id.
    ''' </summary>
    Public Function ReciveCapturedDataFromDll(ByVal clickedWordTxt, ByVal leftContextTxt, ByVal rightContextTxt, ByVal paragraphTxt) As Boolean

        Dim ContextExp As HtmlElement = Me.WebBrowser1.Document.GetElementById("ContextExp")
        Dim wordTextBox As HtmlElement = Me.WebBrowser1.Document.GetElementById("myTextBox")

        ' If the paragraph is just the clicked word, the context is cleared. For example, word
        ' "bank" with paragraph "bank" leaves the context empty, while paragraph "river bank"
        ' shows "river bank" as context.
        If paragraphTxt = clickedWordTxt Then
            wordTextBox.InnerText = clickedWordTxt
            ContextExp.InnerText = ""
        Else
            wordTextBox.InnerText = clickedWordTxt
            ContextExp.InnerText = paragraphTxt

        End If


        Dim bt As HtmlElement = Me.WebBrowser1.Document.GetElementById("GoBt")
        bt.InvokeMember("click")

        ' Brings the form back to normal state after a capture, even if it was hidden by the close
        ' button or maximized earlier.
        Me.Activate()
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

    End Function

    ''' <summary>
    ''' Only reports whether any network interface is up. It does not prove that the client pages
    ''' can actually be reached.
    ''' </summary>
    Private Function IsConnectedToInternet() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>
    ''' Hides the window only; the process and capture monitoring keep running.
    ''' </summary>
    Public Sub CloseGui()
        Try
            Me.Hide()

            GC.Collect()

        Catch ex As Exception
            End
        End Try

    End Sub

    Private Sub PreLoadActions()

        Me.WebBrowser1.ObjectForScripting = Me
        Me.WindowState = FormWindowState.Normal
        Me.SetDesktopLocation(100, 100)

    End Sub

    ''' <summary>
    ''' Page script passes "SetTop" to pin the window. Any other value, including "", clears
    ''' TopMost. PinBt's image is not changed here.
    ''' </summary>
    Public Sub SetWindowOnTop(ByVal WhatToDo As String)

        If WhatToDo = "SetTop" Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If

    End Sub

    ''' <summary>
    ''' Takes effect only when both DPI axes exceed 96, for example 120 by 120 at 125% scaling. It
    ''' moves the caption buttons and enlarges Panel1 to fit.
    ''' </summary>
    Private Sub ChangeDpiSettings()

        Dim Graphic As System.Drawing.Graphics = Me.CreateGraphics
        If Graphic.DpiX > 96 And Graphic.DpiY > 96 Then
            'Resize the form
            Me.MinBt.Location = New Point(330, 2)
            Me.HelpBt.Location = New Point(359, 2)
            Me.PinBt.Location = New Point(385, 2)
            Me.CloseBt.Location = New Point(437, 2)
            Me.Panel1.Location = New Point(9, 27)
            Me.Panel1.Size = New System.Drawing.Size(467, 315)

        End If

    End Sub


    Private Sub PrefrenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrefrenceToolStripMenuItem.Click

        Preference.Show()
        Preference.BringToFront()

    End Sub

    ''' <summary>
    ''' This is the real exit path. It stops capture monitoring, then kills every process whose main
    ''' module name, upper-cased, equals the upper-case executable name in the comparison, including
    ''' this one. Processes whose MainModule cannot be read throw and are skipped by the empty
    ''' Catch.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click

        Dim Monitor As New Capturing
        Monitor.EndCaptureMonitoring()
        Dim Processes() As Process = Process.GetProcesses

        For Each Proc As Process In Processes
            Dim KillProcess As Boolean
            Try
                KillProcess = Proc.MainModule.ModuleName.ToUpper = "DORVATRA.EXE"

                If KillProcess Then
                    Proc.Kill()
                End If
            Catch
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Opening from the tray menu always shows and maximizes the form, whatever its previous state.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click


        Me.Show()
        Me.BringToFront()
        Me.Focus()
        Me.WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' Restores and maximizes only from the minimized state. In every case the form is then brought
    ''' forward and focused.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Maximized
            Me.Show()
        End If
        Me.BringToFront()
        Me.Focus()
    End Sub


    ''' <summary>
    ''' Runs after every page load. With a stored id, it writes the id into the page's TxtUserId
    ''' element and starts monitoring. Without one, only a landing on the default page is redirected
    ''' to the login page; other pages are left alone.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        Dim UserId As String = GetUserId()

        If UserId <> "" Then
            Dim UserIdTxt As HtmlElement = Me.WebBrowser1.Document.GetElementById("TxtUserId")
            UserIdTxt.InnerText = UserId

            Me.WebBrowser1.ObjectForScripting = Me

            Dim Monitor As New Capturing
            Monitor.StartCaptureMonitoring() 'This procedure starts the capture dll , only after the user has registred!

        Else
            ' The whole URL must match exactly, so a query string or a different letter case will
            ' not trigger the redirect.
            If Me.WebBrowser1.Url.ToString = "http://client.dorvatra.example/Default.aspx" Then
                Me.WebBrowser1.Navigate("http://client.dorvatra.example/FacebookService.aspx")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Hides the form without minimizing it, unlike the close button, which minimizes it first.
    ''' </summary>
    Private Sub Form1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

End Class
