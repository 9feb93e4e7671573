<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FullTextForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FullTextForm))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TwiBt = New System.Windows.Forms.PictureBox
        Me.FaceBt = New System.Windows.Forms.PictureBox
        Me.MinBt = New System.Windows.Forms.PictureBox
        Me.PinBt = New System.Windows.Forms.PictureBox
        Me.HelpBt = New System.Windows.Forms.PictureBox
        Me.CloseBt = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        CType(Me.TwiBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FaceBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PinBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HelpBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CloseBt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(21, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(604, 587)
        Me.WebBrowser1.TabIndex = 2
        Me.WebBrowser1.Url = New System.Uri("http://client.translate-app.example/FullTranslation.aspx", System.UriKind.Absolute)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Location = New System.Drawing.Point(13, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(604, 587)
        Me.Panel1.TabIndex = 1
        '
        'TwiBt
        '
        Me.TwiBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TwiBt.Image = My.Resources.Resources.Twitter
        Me.TwiBt.Location = New System.Drawing.Point(457, 1)
        Me.TwiBt.Name = "TwiBt"
        Me.TwiBt.Size = New System.Drawing.Size(24, 17)
        Me.TwiBt.TabIndex = 13
        Me.TwiBt.TabStop = False
        '
        'FaceBt
        '
        Me.FaceBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FaceBt.Image = My.Resources.Resources.Facebook
        Me.FaceBt.Location = New System.Drawing.Point(480, 1)
        Me.FaceBt.Name = "FaceBt"
        Me.FaceBt.Size = New System.Drawing.Size(24, 17)
        Me.FaceBt.TabIndex = 12
        Me.FaceBt.TabStop = False
        '
        'MinBt
        '
        Me.MinBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MinBt.Image = My.Resources.Resources.Minimize
        Me.MinBt.Location = New System.Drawing.Point(502, 1)
        Me.MinBt.Name = "MinBt"
        Me.MinBt.Size = New System.Drawing.Size(25, 17)
        Me.MinBt.TabIndex = 11
        Me.MinBt.TabStop = False
        '
        'PinBt
        '
        Me.PinBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PinBt.Image = My.Resources.Resources.Pin
        Me.PinBt.Location = New System.Drawing.Point(527, 1)
        Me.PinBt.Name = "PinBt"
        Me.PinBt.Size = New System.Drawing.Size(24, 17)
        Me.PinBt.TabIndex = 10
        Me.PinBt.TabStop = False
        '
        'HelpBt
        '
        Me.HelpBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpBt.Image = My.Resources.Resources.Help
        Me.HelpBt.Location = New System.Drawing.Point(551, 1)
        Me.HelpBt.Name = "HelpBt"
        Me.HelpBt.Size = New System.Drawing.Size(25, 17)
        Me.HelpBt.TabIndex = 9
        Me.HelpBt.TabStop = False
        '
        'CloseBt
        '
        Me.CloseBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseBt.Image = My.Resources.Resources.Close
        Me.CloseBt.Location = New System.Drawing.Point(576, 1)
        Me.CloseBt.Name = "CloseBt"
        Me.CloseBt.Size = New System.Drawing.Size(43, 17)
        Me.CloseBt.TabIndex = 8
        Me.CloseBt.TabStop = False
        '
        'FullTextForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(631, 631)
        Me.Controls.Add(Me.TwiBt)
        Me.Controls.Add(Me.FaceBt)
        Me.Controls.Add(Me.MinBt)
        Me.Controls.Add(Me.PinBt)
        Me.Controls.Add(Me.HelpBt)
        Me.Controls.Add(Me.CloseBt)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FullTextForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Dorvatra"
        Me.Panel1.ResumeLayout(False)
        CType(Me.TwiBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FaceBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PinBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HelpBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CloseBt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TwiBt As System.Windows.Forms.PictureBox
    Friend WithEvents FaceBt As System.Windows.Forms.PictureBox
    Friend WithEvents MinBt As System.Windows.Forms.PictureBox
    Friend WithEvents PinBt As System.Windows.Forms.PictureBox
    Friend WithEvents HelpBt As System.Windows.Forms.PictureBox
    Friend WithEvents CloseBt As System.Windows.Forms.PictureBox
End Class
