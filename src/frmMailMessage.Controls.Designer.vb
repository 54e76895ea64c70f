Partial Class frmMailMessage
    Inherits System.Windows.Forms.Form

    Friend WithEvents menuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents cboFont As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboFontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBackColor As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsLeftJustify As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsCenterJustify As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsRightJustify As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsFullJustify As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsInsertPicture As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBullet As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsIndent As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsOutdent As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTo As System.Windows.Forms.Button
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents btnCC As System.Windows.Forms.Button
    Friend WithEvents txtBcc As System.Windows.Forms.TextBox
    Friend WithEvents btnBcc As System.Windows.Forms.Button
    Friend WithEvents txtPassPhrase As System.Windows.Forms.TextBox
    Friend WithEvents statusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents btnSend As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboAccounts As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblPassPhrase As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents tsURL As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton

End Class
