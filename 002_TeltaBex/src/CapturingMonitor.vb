Partial Public Class Capturing

    ''' <summary>
    ''' Starts the monitor with the stored preferences: always the mouse button with its keys, and
    ''' the hover too when By_Mouse_Hover is "Yes", after Mouse_Hover_Seconds of rest.
    ''' </summary>
    Private Sub StartMonitoring()
        Dim Pref As New PrefrenceHandller
        m_captParams.dwCaptureMask = E_CAPTURE_MASK.E_CAPTURE_MOUSE
        m_captParams.wMouse = MouseButton(Pref.GetPrefValue("Selected_MouseButton", "Mouse_Button"))
        m_captParams.wKey = KeyBoardButton(Pref.GetPrefValue("Selected_KeyboardButton", "Keyboard_Button"))
        If Pref.GetPrefValue("Selected_ByMouseHover", "By_Mouse_Hover") = "Yes" Then
            m_captParams.dwCaptureMask = m_captParams.dwCaptureMask Or E_CAPTURE_MASK.E_CAPTURE_HOVER
            m_captParams.dwIdleTime = CInt(Pref.GetPrefValue("Selected_MouseHoverSeconds", "Mouse_Hover_Seconds")) * 1000
        End If
        m_wMonitor.Start(m_captParams.dwCaptureMask, m_captParams.wKey, m_captParams.wMouse, m_captParams.dwIdleTime)
    End Sub

End Class
