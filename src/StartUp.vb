''' <summary>
''' The program's start: settings are unlocked (or made by the first-run wizard), then the
''' resident tray form and the first message window are created and the message loop runs until
''' Exit.
''' </summary>
Module StartUp

    ' Input-free time after which the next New Message asks for the pass phrase again.
    Private Const IDLE_MINUTES As Integer = 15

    <STAThread()> _
    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        ' As Windows Forms does, an exception that leaves an event handler is shown and the user
        ' goes on or quits; Mono, which counts no user as interactive, would end the program.
        AddHandler Application.ThreadException, Sub(sender, e) If New ThreadExceptionDialog(e.Exception).ShowDialog() = DialogResult.Abort Then Environment.Exit(0)

        If needsConfig() Then
            InitializeApplication()
            If Not ConfigureApplication() Then Return
        ElseIf Not InitializeApplication() Then
            Return
        End If

        ' Until the demographics are sent, the user is asked again at every start.
        If gSettings.setting("AdvertisingFlag").Length = 0 Then
            Using demographics As New frmStartupWizard_Demogr()
                demographics.ShowDialog()
            End Using
        End If

        gIdleMonitor = New DetectIdle(TimeSpan.FromMinutes(IDLE_MINUTES))
        gfrmHidden = New frmHidden()

        ' A path on the command line is a received .em file.
        If args.Length > 0 Then
            Dim frm As New frmMailMessage()
            ' Under Mono, rich text given to the message box before it has its window loses its
            ' formatting: the window is made first, and shown only once the file is open.
            Dim messageWindow As IntPtr = frm.txtMessage.Handle
            frm.OpenEmail(args(0))
            If Not frm.IsDisposed Then frm.Show()
        Else
            NewMessage()
        End If

        Application.Run()
    End Sub

End Module
