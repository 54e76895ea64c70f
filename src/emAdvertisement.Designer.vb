<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class emAdvertisement
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(emAdvertisement))
        Me.pictAd = New System.Windows.Forms.PictureBox
        Me.browser = New System.Windows.Forms.WebBrowser
        CType(Me.pictAd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictAd
        '
        Me.pictAd.Image = CType(resources.GetObject("pictAd.Image"), System.Drawing.Image)
        Me.pictAd.Location = New System.Drawing.Point(0, 0)
        Me.pictAd.Name = "pictAd"
        Me.pictAd.Size = New System.Drawing.Size(468, 60)
        Me.pictAd.TabIndex = 18
        Me.pictAd.TabStop = False
        '
        'browser
        '
        Me.browser.AllowWebBrowserDrop = False
        Me.browser.IsWebBrowserContextMenuEnabled = False
        Me.browser.Location = New System.Drawing.Point(0, 69)
        Me.browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.browser.Name = "browser"
        Me.browser.ScriptErrorsSuppressed = True
        Me.browser.ScrollBarsEnabled = False
        Me.browser.Size = New System.Drawing.Size(468, 60)
        Me.browser.TabIndex = 19
        '
        'emAdvertisement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.browser)
        Me.Controls.Add(Me.pictAd)
        Me.Name = "emAdvertisement"
        Me.Size = New System.Drawing.Size(503, 150)
        CType(Me.pictAd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pictAd As System.Windows.Forms.PictureBox
    Friend WithEvents browser As System.Windows.Forms.WebBrowser

End Class
