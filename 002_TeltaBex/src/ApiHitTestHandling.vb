''' <summary>
''' Lets a form without a title bar be dragged: the form's WndProc hands each message here with a
''' client-space rectangle, and for a hit-test message the cursor is reported as caption inside that
''' rectangle and as client area everywhere else, so no edge ever answers as a resize border.
''' </summary>
Module ApiHitTestHandling

    Public Const WM_NCHITTEST As Integer = 132

    Enum HitTestResult
        HTBORDER = 18
        HTBOTTOM = 15
        HTBOTTOMLEFT = 16
        HTBOTTOMRIGHT = 17
        HTCAPTION = 2
        HTCLIENT = 1
        HTERROR = (-2)
        HTGROWBOX = 4
        HTHSCROLL = 6
        HTLEFT = 10
        HTMAXBUTTON = 9
        HTMENU = 5
        HTMINBUTTON = 8
        HTNOWHERE = 0
        HTRIGHT = 11
        HTSYSMENU = 3
        HTTOP = 12
        HTTOPLEFT = 13
        HTTOPRIGHT = 14
        HTVSCROLL = 7
        HTTRANSPARENT = (-1)
        HTOBJECT = 19
        HTCLOSE = 20
        HTHELP = 21
    End Enum

    Public Sub FakeCaptionForCaptionlessWindow(ByVal fParent As Form, _
    ByRef m As System.Windows.Forms.Message, _
    ByVal CaptionRectangle As Rectangle)

        If m.Msg = WM_NCHITTEST Then
            ' LParam packs screen coordinates with x in the low word, so 0x00C80064 gives (100,
            ' 200).
            Dim ptl As New Point(m.LParam.ToInt32)
            ptl = fParent.PointToClient(ptl)

            If CaptionRectangle.Contains(ptl) Then
                m.Result = New IntPtr(HitTestResult.HTCAPTION)
            Else
                m.Result = New IntPtr(HitTestResult.HTCLIENT)
            End If
        End If

    End Sub

End Module
