''' <summary>
''' The Facebook login page of the service, in a window of its own.
''' </summary>
Public Class BrowserForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents WebBrowser1 As New WebBrowser

    Public Sub New()
        WebBrowser1.Dock = DockStyle.Fill
        WebBrowser1.Url = New Uri("http://client.dorvatra.example/FacebookService.aspx")
        Controls.Add(WebBrowser1)
    End Sub

End Class
