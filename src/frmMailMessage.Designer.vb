Partial Class frmMailMessage
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMailMessage))
        Me.menuMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteAsText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CCFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BccFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstructionsFieldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertLink = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertPicture = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuManageAddressBook = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.HidePassPhraseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimizeToTaskTrayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartAtLoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSMTPSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportPrivateKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutEncryptedMailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripMain = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.tsReply = New System.Windows.Forms.ToolStripButton
        Me.tsForward = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.btnSend = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cboAccounts = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cboFont = New System.Windows.Forms.ToolStripComboBox
        Me.cboFontSize = New System.Windows.Forms.ToolStripComboBox
        Me.tsItalic = New System.Windows.Forms.ToolStripButton
        Me.tsBold = New System.Windows.Forms.ToolStripButton
        Me.tsUnderline = New System.Windows.Forms.ToolStripButton
        Me.tsColor = New System.Windows.Forms.ToolStripButton
        Me.tsBackColor = New System.Windows.Forms.ToolStripButton
        Me.tsLeftJustify = New System.Windows.Forms.ToolStripButton
        Me.tsCenterJustify = New System.Windows.Forms.ToolStripButton
        Me.tsRightJustify = New System.Windows.Forms.ToolStripButton
        Me.tsFullJustify = New System.Windows.Forms.ToolStripButton
        Me.tsBullet = New System.Windows.Forms.ToolStripButton
        Me.tsIndent = New System.Windows.Forms.ToolStripButton
        Me.tsOutdent = New System.Windows.Forms.ToolStripButton
        Me.tsInsertPicture = New System.Windows.Forms.ToolStripButton
        Me.tsAddAttachment = New System.Windows.Forms.ToolStripButton
        Me.btnTo = New System.Windows.Forms.Button
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.txtCC = New System.Windows.Forms.TextBox
        Me.btnCC = New System.Windows.Forms.Button
        Me.txtBcc = New System.Windows.Forms.TextBox
        Me.btnBcc = New System.Windows.Forms.Button
        Me.txtPassPhrase = New System.Windows.Forms.TextBox
        Me.statusBar = New System.Windows.Forms.StatusStrip
        Me.tsURL = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lblPassPhrase = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.txtMessage = New System.Windows.Forms.RichTextBox
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.lblInstructions = New System.Windows.Forms.Label
        Me.txtInstructions = New System.Windows.Forms.TextBox
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFrom = New System.Windows.Forms.TextBox
        Me.lblAttachments = New System.Windows.Forms.Label
        Me.btnAddAttachment = New System.Windows.Forms.Button
        Me.btnSaveAttachment = New System.Windows.Forms.Button
        Me.btnRemoveAttachment = New System.Windows.Forms.Button
        Me.lstAttachments = New System.Windows.Forms.ListBox
        Me.fdlgAddAttachment = New System.Windows.Forms.OpenFileDialog
        Me.folderDlg = New System.Windows.Forms.FolderBrowserDialog
        Me.sFileDlg = New System.Windows.Forms.SaveFileDialog
        Me.dlgInsertPicture = New System.Windows.Forms.OpenFileDialog
        Me.lblFrom = New System.Windows.Forms.Label
        Me.pictAd = New encryptedMail.emAdvertisement
        Me.menuMain.SuspendLayout()
        Me.toolStripMain.SuspendLayout()
        Me.statusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuMain
        '
        Me.menuMain.AllowDrop = True
        Me.menuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.mnuInsertLink, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.menuMain.Location = New System.Drawing.Point(0, 0)
        Me.menuMain.Name = "menuMain"
        Me.menuMain.Size = New System.Drawing.Size(761, 24)
        Me.menuMain.TabIndex = 0
        Me.menuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(145, 22)
        Me.mnuNew.Text = "&New"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.ToolStripSeparator3, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuPasteAsText, Me.ToolStripSeparator4, Me.mnuSelectAll})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(189, 22)
        Me.mnuUndo.Text = "&Undo"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(186, 6)
        '
        'mnuCut
        '
        Me.mnuCut.Name = "mnuCut"
        Me.mnuCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCut.Size = New System.Drawing.Size(189, 22)
        Me.mnuCut.Text = "Cu&t"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(189, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Name = "mnuPaste"
        Me.mnuPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPaste.Size = New System.Drawing.Size(189, 22)
        Me.mnuPaste.Text = "&Paste"
        '
        'mnuPasteAsText
        '
        Me.mnuPasteAsText.Name = "mnuPasteAsText"
        Me.mnuPasteAsText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuPasteAsText.Size = New System.Drawing.Size(189, 22)
        Me.mnuPasteAsText.Text = "Paste as &Text"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(186, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(189, 22)
        Me.mnuSelectAll.Text = "&Select All"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CCFieldToolStripMenuItem, Me.BccFieldToolStripMenuItem, Me.InstructionsFieldToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'CCFieldToolStripMenuItem
        '
        Me.CCFieldToolStripMenuItem.CheckOnClick = True
        Me.CCFieldToolStripMenuItem.Name = "CCFieldToolStripMenuItem"
        Me.CCFieldToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.CCFieldToolStripMenuItem.Text = "&Cc Field"
        '
        'BccFieldToolStripMenuItem
        '
        Me.BccFieldToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BccFieldToolStripMenuItem.CheckOnClick = True
        Me.BccFieldToolStripMenuItem.Name = "BccFieldToolStripMenuItem"
        Me.BccFieldToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.BccFieldToolStripMenuItem.Text = "&Bcc Field"
        '
        'InstructionsFieldToolStripMenuItem
        '
        Me.InstructionsFieldToolStripMenuItem.Checked = True
        Me.InstructionsFieldToolStripMenuItem.CheckOnClick = True
        Me.InstructionsFieldToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InstructionsFieldToolStripMenuItem.Name = "InstructionsFieldToolStripMenuItem"
        Me.InstructionsFieldToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.InstructionsFieldToolStripMenuItem.Text = "Instructions Field"
        '
        'mnuInsertLink
        '
        Me.mnuInsertLink.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsertFile, Me.mnuInsertPicture, Me.LinkToolStripMenuItem})
        Me.mnuInsertLink.Name = "mnuInsertLink"
        Me.mnuInsertLink.Size = New System.Drawing.Size(48, 20)
        Me.mnuInsertLink.Text = "&Insert"
        '
        'mnuInsertFile
        '
        Me.mnuInsertFile.Name = "mnuInsertFile"
        Me.mnuInsertFile.Size = New System.Drawing.Size(130, 22)
        Me.mnuInsertFile.Text = "&File..."
        Me.mnuInsertFile.Visible = False
        '
        'mnuInsertPicture
        '
        Me.mnuInsertPicture.Name = "mnuInsertPicture"
        Me.mnuInsertPicture.Size = New System.Drawing.Size(130, 22)
        Me.mnuInsertPicture.Text = "&Picture..."
        '
        'LinkToolStripMenuItem
        '
        Me.LinkToolStripMenuItem.Name = "LinkToolStripMenuItem"
        Me.LinkToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.LinkToolStripMenuItem.Text = "&Link..."
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuManageAddressBook, Me.ToolStripSeparator5, Me.HidePassPhraseToolStripMenuItem, Me.MinimizeToTaskTrayToolStripMenuItem, Me.StartAtLoginToolStripMenuItem, Me.ToolStripSeparator7, Me.mnuSMTPSettings, Me.ExportPrivateKeysToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'mnuManageAddressBook
        '
        Me.mnuManageAddressBook.Name = "mnuManageAddressBook"
        Me.mnuManageAddressBook.Size = New System.Drawing.Size(188, 22)
        Me.mnuManageAddressBook.Text = "&Manage Addressbook"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(185, 6)
        '
        'HidePassPhraseToolStripMenuItem
        '
        Me.HidePassPhraseToolStripMenuItem.CheckOnClick = True
        Me.HidePassPhraseToolStripMenuItem.Name = "HidePassPhraseToolStripMenuItem"
        Me.HidePassPhraseToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.HidePassPhraseToolStripMenuItem.Text = "Hide Pass Phrase"
        '
        'MinimizeToTaskTrayToolStripMenuItem
        '
        Me.MinimizeToTaskTrayToolStripMenuItem.CheckOnClick = True
        Me.MinimizeToTaskTrayToolStripMenuItem.Name = "MinimizeToTaskTrayToolStripMenuItem"
        Me.MinimizeToTaskTrayToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.MinimizeToTaskTrayToolStripMenuItem.Text = "Minimize to Task Tray"
        Me.MinimizeToTaskTrayToolStripMenuItem.Visible = False
        '
        'StartAtLoginToolStripMenuItem
        '
        Me.StartAtLoginToolStripMenuItem.CheckOnClick = True
        Me.StartAtLoginToolStripMenuItem.Name = "StartAtLoginToolStripMenuItem"
        Me.StartAtLoginToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.StartAtLoginToolStripMenuItem.Text = "Start at Login"
        Me.StartAtLoginToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(185, 6)
        '
        'mnuSMTPSettings
        '
        Me.mnuSMTPSettings.Name = "mnuSMTPSettings"
        Me.mnuSMTPSettings.Size = New System.Drawing.Size(188, 22)
        Me.mnuSMTPSettings.Text = "&Options"
        '
        'ExportPrivateKeysToolStripMenuItem
        '
        Me.ExportPrivateKeysToolStripMenuItem.Name = "ExportPrivateKeysToolStripMenuItem"
        Me.ExportPrivateKeysToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.ExportPrivateKeysToolStripMenuItem.Text = "&Export Private Keys"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IndexToolStripMenuItem, Me.ToolStripSeparator6, Me.VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem, Me.AboutEncryptedMailToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(231, 6)
        '
        'VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem
        '
        Me.VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem.Name = "VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem"
        Me.VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem.Text = "&Visit the Northwind Labs Website"
        '
        'AboutEncryptedMailToolStripMenuItem
        '
        Me.AboutEncryptedMailToolStripMenuItem.Name = "AboutEncryptedMailToolStripMenuItem"
        Me.AboutEncryptedMailToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.AboutEncryptedMailToolStripMenuItem.Text = "&About encrypted::Mail"
        '
        'toolStripMain
        '
        Me.toolStripMain.AllowDrop = True
        Me.toolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.tsReply, Me.tsForward, Me.ToolStripSeparator8, Me.btnSend, Me.ToolStripSeparator2, Me.cboAccounts, Me.ToolStripSeparator1, Me.cboFont, Me.cboFontSize, Me.tsItalic, Me.tsBold, Me.tsUnderline, Me.tsColor, Me.tsBackColor, Me.tsLeftJustify, Me.tsCenterJustify, Me.tsRightJustify, Me.tsFullJustify, Me.tsBullet, Me.tsIndent, Me.tsOutdent, Me.tsInsertPicture, Me.tsAddAttachment})
        Me.toolStripMain.Location = New System.Drawing.Point(0, 24)
        Me.toolStripMain.Name = "toolStripMain"
        Me.toolStripMain.Size = New System.Drawing.Size(761, 25)
        Me.toolStripMain.TabIndex = 1
        '
        'btnNew
        '
        Me.btnNew.Image = CType(resources.GetObject("btnNew.Image"), System.Drawing.Image)
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(48, 22)
        Me.btnNew.Text = "&New"
        '
        'tsReply
        '
        Me.tsReply.Image = CType(resources.GetObject("tsReply.Image"), System.Drawing.Image)
        Me.tsReply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsReply.Name = "tsReply"
        Me.tsReply.Size = New System.Drawing.Size(54, 22)
        Me.tsReply.Text = "&Reply"
        Me.tsReply.Visible = False
        '
        'tsForward
        '
        Me.tsForward.Image = CType(resources.GetObject("tsForward.Image"), System.Drawing.Image)
        Me.tsForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsForward.Name = "tsForward"
        Me.tsForward.Size = New System.Drawing.Size(67, 22)
        Me.tsForward.Text = "For&ward"
        Me.tsForward.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'btnSend
        '
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(51, 22)
        Me.btnSend.Text = "&Send"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cboAccounts
        '
        Me.cboAccounts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cboAccounts.Image = CType(resources.GetObject("cboAccounts.Image"), System.Drawing.Image)
        Me.cboAccounts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cboAccounts.Name = "cboAccounts"
        Me.cboAccounts.Size = New System.Drawing.Size(64, 22)
        Me.cboAccounts.Text = "Accou&nts"
        Me.cboAccounts.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'cboFont
        '
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(150, 25)
        Me.cboFont.ToolTipText = "Select Font"
        '
        'cboFontSize
        '
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(75, 25)
        Me.cboFontSize.ToolTipText = "Set Font Size"
        '
        'tsItalic
        '
        Me.tsItalic.CheckOnClick = True
        Me.tsItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsItalic.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsItalic.ForeColor = System.Drawing.Color.Black
        Me.tsItalic.Image = CType(resources.GetObject("tsItalic.Image"), System.Drawing.Image)
        Me.tsItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsItalic.Name = "tsItalic"
        Me.tsItalic.Size = New System.Drawing.Size(23, 22)
        Me.tsItalic.Text = "I"
        Me.tsItalic.ToolTipText = "Italic"
        '
        'tsBold
        '
        Me.tsBold.CheckOnClick = True
        Me.tsBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsBold.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsBold.ForeColor = System.Drawing.Color.Black
        Me.tsBold.Image = CType(resources.GetObject("tsBold.Image"), System.Drawing.Image)
        Me.tsBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBold.Name = "tsBold"
        Me.tsBold.Size = New System.Drawing.Size(23, 22)
        Me.tsBold.Text = "B"
        Me.tsBold.ToolTipText = "Bold"
        '
        'tsUnderline
        '
        Me.tsUnderline.CheckOnClick = True
        Me.tsUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsUnderline.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsUnderline.ForeColor = System.Drawing.Color.Black
        Me.tsUnderline.Image = CType(resources.GetObject("tsUnderline.Image"), System.Drawing.Image)
        Me.tsUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsUnderline.Name = "tsUnderline"
        Me.tsUnderline.Size = New System.Drawing.Size(23, 22)
        Me.tsUnderline.Text = "U"
        Me.tsUnderline.ToolTipText = "Underline"
        '
        'tsColor
        '
        Me.tsColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsColor.Image = CType(resources.GetObject("tsColor.Image"), System.Drawing.Image)
        Me.tsColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsColor.Name = "tsColor"
        Me.tsColor.Size = New System.Drawing.Size(23, 22)
        Me.tsColor.Text = "ToolStripDropDownButton1"
        Me.tsColor.ToolTipText = "Font Color"
        '
        'tsBackColor
        '
        Me.tsBackColor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackColor.Image = CType(resources.GetObject("tsBackColor.Image"), System.Drawing.Image)
        Me.tsBackColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackColor.Name = "tsBackColor"
        Me.tsBackColor.Size = New System.Drawing.Size(23, 22)
        Me.tsBackColor.ToolTipText = "Hi-lighter"
        '
        'tsLeftJustify
        '
        Me.tsLeftJustify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsLeftJustify.Image = CType(resources.GetObject("tsLeftJustify.Image"), System.Drawing.Image)
        Me.tsLeftJustify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsLeftJustify.Name = "tsLeftJustify"
        Me.tsLeftJustify.Size = New System.Drawing.Size(23, 22)
        Me.tsLeftJustify.Text = "ToolStripButton1"
        Me.tsLeftJustify.ToolTipText = "Left Justify"
        '
        'tsCenterJustify
        '
        Me.tsCenterJustify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCenterJustify.Image = CType(resources.GetObject("tsCenterJustify.Image"), System.Drawing.Image)
        Me.tsCenterJustify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCenterJustify.Name = "tsCenterJustify"
        Me.tsCenterJustify.Size = New System.Drawing.Size(23, 22)
        Me.tsCenterJustify.Text = "ToolStripButton1"
        Me.tsCenterJustify.ToolTipText = "Center Justify"
        '
        'tsRightJustify
        '
        Me.tsRightJustify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsRightJustify.Image = CType(resources.GetObject("tsRightJustify.Image"), System.Drawing.Image)
        Me.tsRightJustify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsRightJustify.Name = "tsRightJustify"
        Me.tsRightJustify.Size = New System.Drawing.Size(23, 22)
        Me.tsRightJustify.Text = "ToolStripButton1"
        Me.tsRightJustify.ToolTipText = "Right Justify"
        '
        'tsFullJustify
        '
        Me.tsFullJustify.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsFullJustify.Image = CType(resources.GetObject("tsFullJustify.Image"), System.Drawing.Image)
        Me.tsFullJustify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsFullJustify.Name = "tsFullJustify"
        Me.tsFullJustify.Size = New System.Drawing.Size(23, 22)
        Me.tsFullJustify.Text = "ToolStripButton1"
        Me.tsFullJustify.ToolTipText = "Fully Justify"
        '
        'tsBullet
        '
        Me.tsBullet.CheckOnClick = True
        Me.tsBullet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBullet.Image = CType(resources.GetObject("tsBullet.Image"), System.Drawing.Image)
        Me.tsBullet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBullet.Name = "tsBullet"
        Me.tsBullet.Size = New System.Drawing.Size(23, 22)
        Me.tsBullet.ToolTipText = "List Items"
        '
        'tsIndent
        '
        Me.tsIndent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsIndent.Image = CType(resources.GetObject("tsIndent.Image"), System.Drawing.Image)
        Me.tsIndent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsIndent.Name = "tsIndent"
        Me.tsIndent.Size = New System.Drawing.Size(23, 22)
        Me.tsIndent.ToolTipText = "Indent"
        '
        'tsOutdent
        '
        Me.tsOutdent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOutdent.Image = CType(resources.GetObject("tsOutdent.Image"), System.Drawing.Image)
        Me.tsOutdent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOutdent.Name = "tsOutdent"
        Me.tsOutdent.Size = New System.Drawing.Size(23, 22)
        Me.tsOutdent.ToolTipText = "Outdent"
        '
        'tsInsertPicture
        '
        Me.tsInsertPicture.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsInsertPicture.Image = CType(resources.GetObject("tsInsertPicture.Image"), System.Drawing.Image)
        Me.tsInsertPicture.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsInsertPicture.Name = "tsInsertPicture"
        Me.tsInsertPicture.Size = New System.Drawing.Size(23, 22)
        Me.tsInsertPicture.Text = "ToolStripButton1"
        Me.tsInsertPicture.ToolTipText = "Insert Picture"
        '
        'tsAddAttachment
        '
        Me.tsAddAttachment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAddAttachment.Image = CType(resources.GetObject("tsAddAttachment.Image"), System.Drawing.Image)
        Me.tsAddAttachment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsAddAttachment.Name = "tsAddAttachment"
        Me.tsAddAttachment.Size = New System.Drawing.Size(23, 22)
        Me.tsAddAttachment.Text = "ToolStripButton1"
        Me.tsAddAttachment.ToolTipText = "Add Attachment"
        Me.tsAddAttachment.Visible = False
        '
        'btnTo
        '
        Me.btnTo.AllowDrop = True
        Me.btnTo.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnTo.Location = New System.Drawing.Point(2, 80)
        Me.btnTo.Name = "btnTo"
        Me.btnTo.Size = New System.Drawing.Size(69, 25)
        Me.btnTo.TabIndex = 2
        Me.btnTo.TabStop = False
        Me.btnTo.Text = "To..."
        Me.btnTo.UseVisualStyleBackColor = False
        '
        'txtTo
        '
        Me.txtTo.AllowDrop = True
        Me.txtTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtTo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtTo.Location = New System.Drawing.Point(77, 83)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(203, 20)
        Me.txtTo.TabIndex = 3
        '
        'txtCC
        '
        Me.txtCC.AllowDrop = True
        Me.txtCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCC.Location = New System.Drawing.Point(77, 109)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(677, 20)
        Me.txtCC.TabIndex = 5
        '
        'btnCC
        '
        Me.btnCC.AllowDrop = True
        Me.btnCC.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnCC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCC.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnCC.Location = New System.Drawing.Point(2, 106)
        Me.btnCC.Name = "btnCC"
        Me.btnCC.Size = New System.Drawing.Size(69, 25)
        Me.btnCC.TabIndex = 4
        Me.btnCC.TabStop = False
        Me.btnCC.Text = "Cc..."
        Me.btnCC.UseVisualStyleBackColor = False
        '
        'txtBcc
        '
        Me.txtBcc.AllowDrop = True
        Me.txtBcc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBcc.Location = New System.Drawing.Point(77, 137)
        Me.txtBcc.Name = "txtBcc"
        Me.txtBcc.Size = New System.Drawing.Size(677, 20)
        Me.txtBcc.TabIndex = 7
        '
        'btnBcc
        '
        Me.btnBcc.AllowDrop = True
        Me.btnBcc.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnBcc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBcc.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnBcc.Location = New System.Drawing.Point(2, 134)
        Me.btnBcc.Name = "btnBcc"
        Me.btnBcc.Size = New System.Drawing.Size(69, 25)
        Me.btnBcc.TabIndex = 6
        Me.btnBcc.TabStop = False
        Me.btnBcc.Text = "Bcc..."
        Me.btnBcc.UseVisualStyleBackColor = False
        '
        'txtPassPhrase
        '
        Me.txtPassPhrase.AllowDrop = True
        Me.txtPassPhrase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPassPhrase.Location = New System.Drawing.Point(77, 165)
        Me.txtPassPhrase.Name = "txtPassPhrase"
        Me.txtPassPhrase.Size = New System.Drawing.Size(677, 20)
        Me.txtPassPhrase.TabIndex = 9
        Me.ToolTips.SetToolTip(Me.txtPassPhrase, "For best security, your pass phrase should be at least 8 characters long and incl" & _
                "ude misspelled words, numbers and special characters")
        Me.txtPassPhrase.UseSystemPasswordChar = True
        '
        'statusBar
        '
        Me.statusBar.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.statusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsURL, Me.tsStatus})
        Me.statusBar.Location = New System.Drawing.Point(0, 451)
        Me.statusBar.Name = "statusBar"
        Me.statusBar.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.statusBar.Size = New System.Drawing.Size(761, 22)
        Me.statusBar.TabIndex = 16
        Me.statusBar.Text = "StatusStrip1"
        '
        'tsURL
        '
        Me.tsURL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsURL.IsLink = True
        Me.tsURL.LinkColor = System.Drawing.SystemColors.ControlText
        Me.tsURL.Name = "tsURL"
        Me.tsURL.Size = New System.Drawing.Size(192, 17)
        Me.tsURL.Text = "Visit http://www.northwindlabs.example/"
        '
        'tsStatus
        '
        Me.tsStatus.BackColor = System.Drawing.SystemColors.Control
        Me.tsStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tsStatus.Name = "tsStatus"
        Me.tsStatus.Size = New System.Drawing.Size(554, 17)
        Me.tsStatus.Spring = True
        Me.tsStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubject
        '
        Me.txtSubject.AllowDrop = True
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.Location = New System.Drawing.Point(77, 191)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(677, 20)
        Me.txtSubject.TabIndex = 12
        '
        'lblPassPhrase
        '
        Me.lblPassPhrase.AllowDrop = True
        Me.lblPassPhrase.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblPassPhrase.Location = New System.Drawing.Point(2, 168)
        Me.lblPassPhrase.Name = "lblPassPhrase"
        Me.lblPassPhrase.Size = New System.Drawing.Size(69, 17)
        Me.lblPassPhrase.TabIndex = 8
        Me.lblPassPhrase.Text = "Pass Phrase:"
        Me.lblPassPhrase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSubject
        '
        Me.lblSubject.AllowDrop = True
        Me.lblSubject.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSubject.Location = New System.Drawing.Point(2, 191)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(69, 17)
        Me.lblSubject.TabIndex = 11
        Me.lblSubject.Text = "Subject:"
        Me.lblSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMessage
        '
        Me.txtMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMessage.Location = New System.Drawing.Point(4, 278)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(752, 170)
        Me.txtMessage.TabIndex = 15
        Me.txtMessage.Text = ""
        '
        'TrayIcon
        '
        Me.TrayIcon.Visible = True
        '
        'lblInstructions
        '
        Me.lblInstructions.AllowDrop = True
        Me.lblInstructions.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblInstructions.Location = New System.Drawing.Point(2, 217)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(69, 17)
        Me.lblInstructions.TabIndex = 13
        Me.lblInstructions.Text = "Instructions:"
        Me.lblInstructions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInstructions
        '
        Me.txtInstructions.AllowDrop = True
        Me.txtInstructions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInstructions.Location = New System.Drawing.Point(77, 217)
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.Size = New System.Drawing.Size(677, 20)
        Me.txtInstructions.TabIndex = 14
        Me.ToolTips.SetToolTip(Me.txtInstructions, "Instructions are sent unencrypted as part of the mail message.")
        '
        'txtFrom
        '
        Me.txtFrom.AllowDrop = True
        Me.txtFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFrom.Location = New System.Drawing.Point(77, 57)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(203, 20)
        Me.txtFrom.TabIndex = 26
        Me.ToolTips.SetToolTip(Me.txtFrom, "For best security, your pass phrase should be at least 8 characters long and incl" & _
                "ude misspelled words, numbers and special characters")
        '
        'lblAttachments
        '
        Me.lblAttachments.AllowDrop = True
        Me.lblAttachments.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAttachments.Location = New System.Drawing.Point(2, 242)
        Me.lblAttachments.Name = "lblAttachments"
        Me.lblAttachments.Size = New System.Drawing.Size(69, 17)
        Me.lblAttachments.TabIndex = 18
        Me.lblAttachments.Text = "Attachments"
        Me.lblAttachments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAddAttachment
        '
        Me.btnAddAttachment.AllowDrop = True
        Me.btnAddAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddAttachment.Location = New System.Drawing.Point(582, 243)
        Me.btnAddAttachment.Name = "btnAddAttachment"
        Me.btnAddAttachment.Size = New System.Drawing.Size(24, 29)
        Me.btnAddAttachment.TabIndex = 20
        Me.btnAddAttachment.Text = "+"
        Me.btnAddAttachment.UseVisualStyleBackColor = True
        '
        'btnSaveAttachment
        '
        Me.btnSaveAttachment.AllowDrop = True
        Me.btnSaveAttachment.Location = New System.Drawing.Point(642, 242)
        Me.btnSaveAttachment.Name = "btnSaveAttachment"
        Me.btnSaveAttachment.Size = New System.Drawing.Size(112, 30)
        Me.btnSaveAttachment.TabIndex = 21
        Me.btnSaveAttachment.Text = "Save Attachment(s)"
        Me.btnSaveAttachment.UseVisualStyleBackColor = True
        '
        'btnRemoveAttachment
        '
        Me.btnRemoveAttachment.AllowDrop = True
        Me.btnRemoveAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveAttachment.Location = New System.Drawing.Point(612, 243)
        Me.btnRemoveAttachment.Name = "btnRemoveAttachment"
        Me.btnRemoveAttachment.Size = New System.Drawing.Size(24, 29)
        Me.btnRemoveAttachment.TabIndex = 22
        Me.btnRemoveAttachment.Text = "-"
        Me.btnRemoveAttachment.UseVisualStyleBackColor = True
        '
        'lstAttachments
        '
        Me.lstAttachments.AllowDrop = True
        Me.lstAttachments.ColumnWidth = 80
        Me.lstAttachments.FormattingEnabled = True
        Me.lstAttachments.Location = New System.Drawing.Point(77, 242)
        Me.lstAttachments.MultiColumn = True
        Me.lstAttachments.Name = "lstAttachments"
        Me.lstAttachments.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAttachments.Size = New System.Drawing.Size(499, 30)
        Me.lstAttachments.TabIndex = 23
        '
        'fdlgAddAttachment
        '
        Me.fdlgAddAttachment.FileName = " "
        Me.fdlgAddAttachment.Title = "Add Attachment"
        '
        'folderDlg
        '
        Me.folderDlg.Description = "Select folder to store attachements"
        '
        'sFileDlg
        '
        Me.sFileDlg.Title = "Save Attachment..."
        '
        'dlgInsertPicture
        '
        Me.dlgInsertPicture.DefaultExt = "jpg"
        Me.dlgInsertPicture.Filter = "Image files|*.jpg;*.jpeg;*.bmp;*.gif;*.png;*.tiff;*.tif|All Files|*.*"
        '
        'lblFrom
        '
        Me.lblFrom.AllowDrop = True
        Me.lblFrom.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFrom.Location = New System.Drawing.Point(2, 60)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(69, 17)
        Me.lblFrom.TabIndex = 25
        Me.lblFrom.Text = "From:"
        Me.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pictAd
        '
        Me.pictAd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictAd.Location = New System.Drawing.Point(286, 49)
        Me.pictAd.Name = "pictAd"
        Me.pictAd.Size = New System.Drawing.Size(468, 60)
        Me.pictAd.TabIndex = 24
        '
        'frmMailMessage
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ClientSize = New System.Drawing.Size(761, 473)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.pictAd)
        Me.Controls.Add(Me.lstAttachments)
        Me.Controls.Add(Me.btnRemoveAttachment)
        Me.Controls.Add(Me.btnSaveAttachment)
        Me.Controls.Add(Me.btnAddAttachment)
        Me.Controls.Add(Me.lblAttachments)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.txtInstructions)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lblPassPhrase)
        Me.Controls.Add(Me.statusBar)
        Me.Controls.Add(Me.txtPassPhrase)
        Me.Controls.Add(Me.txtBcc)
        Me.Controls.Add(Me.btnBcc)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.btnCC)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.btnTo)
        Me.Controls.Add(Me.toolStripMain)
        Me.Controls.Add(Me.menuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuMain
        Me.Name = "frmMailMessage"
        Me.Text = "encrypted::Mail - Free Edition"
        Me.menuMain.ResumeLayout(False)
        Me.menuMain.PerformLayout()
        Me.toolStripMain.ResumeLayout(False)
        Me.toolStripMain.PerformLayout()
        Me.statusBar.ResumeLayout(False)
        Me.statusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
