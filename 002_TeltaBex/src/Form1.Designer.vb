Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.CloseBt = New System.Windows.Forms.PictureBox
        Me.HelpBt = New System.Windows.Forms.PictureBox
        Me.PinBt = New System.Windows.Forms.PictureBox
        Me.MinBt = New System.Windows.Forms.PictureBox
        Me.FaceBt = New System.Windows.Forms.PictureBox
        Me.TwiBt = New System.Windows.Forms.PictureBox
        Me.MailBt = New System.Windows.Forms.PictureBox
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PrefrenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1.SuspendLayout()
        CType(Me.CloseBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HelpBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PinBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FaceBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TwiBt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MailBt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Location = New System.Drawing.Point(14, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(493, 289)
        Me.Panel1.TabIndex = 0
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.CausesValidation = False
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(-1, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScrollBarsEnabled = False
        Me.WebBrowser1.Size = New System.Drawing.Size(495, 289)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("http://client.dorvatra.example", System.UriKind.Absolute)
        '
        'CloseBt
        '
        Me.CloseBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseBt.Image = Global.TeltaBex.My.Resources.Resources.Close
        Me.CloseBt.Location = New System.Drawing.Point(466, 2)
        Me.CloseBt.Name = "CloseBt"
        Me.CloseBt.Size = New System.Drawing.Size(43, 17)
        Me.CloseBt.TabIndex = 1
        Me.CloseBt.TabStop = False
        '
        'HelpBt
        '
        Me.HelpBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HelpBt.Image = Global.TeltaBex.My.Resources.Resources.Help
        Me.HelpBt.Location = New System.Drawing.Point(441, 2)
        Me.HelpBt.Name = "HelpBt"
        Me.HelpBt.Size = New System.Drawing.Size(25, 17)
        Me.HelpBt.TabIndex = 2
        Me.HelpBt.TabStop = False
        '
        'PinBt
        '
        Me.PinBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PinBt.Image = Global.TeltaBex.My.Resources.Resources.Pin
        Me.PinBt.Location = New System.Drawing.Point(417, 2)
        Me.PinBt.Name = "PinBt"
        Me.PinBt.Size = New System.Drawing.Size(24, 17)
        Me.PinBt.TabIndex = 3
        Me.PinBt.TabStop = False
        '
        'MinBt
        '
        Me.MinBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MinBt.Image = Global.TeltaBex.My.Resources.Resources.Minimize
        Me.MinBt.Location = New System.Drawing.Point(392, 2)
        Me.MinBt.Name = "MinBt"
        Me.MinBt.Size = New System.Drawing.Size(25, 17)
        Me.MinBt.TabIndex = 4
        Me.MinBt.TabStop = False
        '
        'FaceBt
        '
        Me.FaceBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FaceBt.Image = Global.TeltaBex.My.Resources.Resources.Facebook
        Me.FaceBt.Location = New System.Drawing.Point(370, 2)
        Me.FaceBt.Name = "FaceBt"
        Me.FaceBt.Size = New System.Drawing.Size(24, 17)
        Me.FaceBt.TabIndex = 5
        Me.FaceBt.TabStop = False
        '
        'TwiBt
        '
        Me.TwiBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TwiBt.Image = Global.TeltaBex.My.Resources.Resources.Twitter
        Me.TwiBt.Location = New System.Drawing.Point(347, 2)
        Me.TwiBt.Name = "TwiBt"
        Me.TwiBt.Size = New System.Drawing.Size(24, 17)
        Me.TwiBt.TabIndex = 6
        Me.TwiBt.TabStop = False
        '
        'MailBt
        '
        Me.MailBt.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MailBt.Image = Global.TeltaBex.My.Resources.Resources.Mail
        Me.MailBt.Location = New System.Drawing.Point(324, 2)
        Me.MailBt.Name = "MailBt"
        Me.MailBt.Size = New System.Drawing.Size(24, 17)
        Me.MailBt.TabIndex = 7
        Me.MailBt.TabStop = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "Dorvatra"
        Me.NotifyIcon1.BalloonTipTitle = "Dorvatra"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Dorvatra"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrefrenceToolStripMenuItem, Me.CloseToolStripMenuItem, Me.OpenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 70)
        '
        'PrefrenceToolStripMenuItem
        '
        Me.PrefrenceToolStripMenuItem.Image = CType(resources.GetObject("PrefrenceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrefrenceToolStripMenuItem.Name = "PrefrenceToolStripMenuItem"
        Me.PrefrenceToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.PrefrenceToolStripMenuItem.Text = "Prefrence"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Image = CType(resources.GetObject("CloseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.BackgroundImage = Global.TeltaBex.My.Resources.Resources.MainBackNew
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(520, 332)
        Me.Controls.Add(Me.MailBt)
        Me.Controls.Add(Me.TwiBt)
        Me.Controls.Add(Me.FaceBt)
        Me.Controls.Add(Me.MinBt)
        Me.Controls.Add(Me.PinBt)
        Me.Controls.Add(Me.HelpBt)
        Me.Controls.Add(Me.CloseBt)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(520, 332)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 332)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dorvatra"
        Me.Panel1.ResumeLayout(False)
        CType(Me.CloseBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HelpBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PinBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FaceBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TwiBt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MailBt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents CloseBt As System.Windows.Forms.PictureBox
    Friend WithEvents HelpBt As System.Windows.Forms.PictureBox
    Friend WithEvents PinBt As System.Windows.Forms.PictureBox
    Friend WithEvents MinBt As System.Windows.Forms.PictureBox
    Friend WithEvents FaceBt As System.Windows.Forms.PictureBox
    Friend WithEvents TwiBt As System.Windows.Forms.PictureBox
    Friend WithEvents MailBt As System.Windows.Forms.PictureBox
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PrefrenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
