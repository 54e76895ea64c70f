' Designer-side partial of the mail message form. It declares the menu items, toolbar buttons,
' fields, attachment list and file dialogs as WithEvents fields, along with form-level state for
' the open message, the passphrase, mode flags and layout measurements. The constructor runs
' InitializeComponent to build the controls. Dispose releases the components container before
' handing off to the base Form. The SendMessage import and the WM_PASTE constant are declared for
' sending window messages to controls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMailMessage
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets handler methods attach to their events through Handles
    ''' clauses, and Friend access lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents HidePassPhraseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimizeToTaskTrayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartAtLoginToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteAsText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCFieldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BccFieldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertPicture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuManageAddressBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutEncryptedMailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSMTPSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsAddAttachment As System.Windows.Forms.ToolStripButton
    Friend WithEvents InstructionsFieldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblInstructions As System.Windows.Forms.Label
    Friend WithEvents txtInstructions As System.Windows.Forms.TextBox
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip
    Friend WithEvents lblAttachments As System.Windows.Forms.Label
    Friend WithEvents btnAddAttachment As System.Windows.Forms.Button
    Friend WithEvents btnSaveAttachment As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAttachment As System.Windows.Forms.Button
    Friend WithEvents lstAttachments As System.Windows.Forms.ListBox
    Friend WithEvents fdlgAddAttachment As System.Windows.Forms.OpenFileDialog
    Friend WithEvents folderDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents sFileDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ExportPrivateKeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgInsertPicture As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pictAd As encryptedMail.emAdvertisement
    Friend WithEvents tsReply As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsForward As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Field initializers like this run before the constructor body, so the font exists before
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Private mFont As New Font("arial", 10)

#Region " Form Level Variables "
    ''' <summary>
    ''' WM_PASTE is the standard Windows message, 0x302, that tells an edit control to insert the
    ''' clipboard contents at its caret.
    ''' </summary>
    Private Const WM_PASTE As Integer = &H302

    Private mbFirstCharInPassphrase As Boolean = True

    ''' <summary>
    ''' Starts False, so text-change handling stays off until some code sets this flag.
    ''' </summary>
    Private mbProcessTextChange As Boolean = False
    ' The message currently being viewed
    Private currentEm As encrypteMailFile = Nothing
    ' If true, we've opened an existing message, otherwise we're new or replying/forwarding
    Private bOpenMode As Boolean = False
    ' Stores current passphrase
    Private msPassphrase As String = Nothing
    ' Stores the url for the ad
    Private msAdUrl As String = "http://www.obvoro.com/"
    ' advertisement service object
    Private gAdService As com.obvoro.www.Service

    ' Dynamic layout variables
    Private nBtnTop As Integer
    ''' <summary>
    ''' These three tops start at zero until layout code assigns them.
    ''' </summary>
    Private nLblTop As Integer
    Private nTxtTop As Integer
    Private numRows As Integer
    ''' <summary>
    ''' Row height and margin are in pixels, the unit Windows Forms uses for control coordinates and
    ''' sizes.
    ''' </summary>
    Private nRowHeight As Integer = 26
    Private nMargin As Integer = 7

#End Region


    ''' <summary>
    ''' Starting True while bOpenMode starts False means a freshly constructed form is in the
    ''' new-message state until something changes these flags.
    ''' </summary>
    Private mbNewMode As Boolean = True

#Region " Messages Sent from Taskbar to ControlBar "
    ''' <summary>
    ''' This is a P/Invoke of the Win32 SendMessage function, which delivers a message to a window
    ''' and returns only after that window has processed it. Its IntPtr parameters match pointer
    ''' size on both 32-bit and 64-bit processes.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("User32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, _
    ByVal Msg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function


#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code touches the controls, because the WithEvents
    ''' fields stay Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called explicitly, so components are released
        ' there and not during finalization. The null check covers forms where the container was
        ' never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the Form always releases its window handle and
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
