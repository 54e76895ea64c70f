<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHidden
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHidden))
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNewMessage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChangePassPhrase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTray.SuspendLayout()
        Me.SuspendLayout()
        '
        'TrayIcon
        '
        Me.TrayIcon.ContextMenuStrip = Me.mnuTray
        Me.TrayIcon.Icon = CType(resources.GetObject("TrayIcon.Icon"), System.Drawing.Icon)
        Me.TrayIcon.Text = "encrypted::Mail"
        Me.TrayIcon.Visible = True
        '
        'mnuTray
        '
        Me.mnuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewMessage, Me.mnuChangePassPhrase, Me.mnuExit})
        Me.mnuTray.Name = "mnuTray"
        '
        'mnuNewMessage
        '
        Me.mnuNewMessage.Name = "mnuNewMessage"
        Me.mnuNewMessage.Text = "&New Message"
        '
        'mnuChangePassPhrase
        '
        Me.mnuChangePassPhrase.Name = "mnuChangePassPhrase"
        Me.mnuChangePassPhrase.Text = "&Change Pass Phrase"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'frmHidden
        '
        Me.ClientSize = New System.Drawing.Size(120, 40)
        Me.Name = "frmHidden"
        Me.ShowInTaskbar = False
        Me.Text = "encrypted::Mail"
        Me.mnuTray.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNewMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangePassPhrase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
End Class
