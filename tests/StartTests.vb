''' <summary>
''' Tests the program's start-up: unlocking with the pass phrase, the first-run wizard, leaving the
''' wizard early, importing exported keys, starting from Main, and the demographics form. Each body
''' runs through Ui.Run on the one message-loop thread. Before the call that opens windows, a
''' Dialogs object is built with one handler per modal window, in the order the windows appear. Done
''' afterwards fails on a window nobody expected, a handler that threw, or a handler left unused.
''' The helper functions return ordered handler lists that tests extend, and results are checked by
''' reading the settings file back under its phrase.
''' </summary>
Public Class StartTests

    <Fact>
    Sub UnlockAsksAgainAfterEmptyAndWrongPhraseAndLeavesSettingsAsTheyWere()
        Ui.Run(Sub()
                   Configure("right phrase", NewAddress("unlock"))
                   ' The file's bytes are kept so the assertion inside the dialog can show that
                   ' the two refused attempts left the saved settings untouched.
                   Dim before() As Byte = File.ReadAllBytes(SettingsFile())
                   ' Cleared so the final check on gSettings can only pass if the unlock dialog
                   ' loaded it.
                   gSettings = Nothing
                   ' The dialog's handler runs from the dialog's own loop, so the message box each
                   ' refused click opens is answered by one of the two Message handlers queued
                   ' after it.
                   Dim d As New Dialogs(
                       Dialog(Of dlgAppPassPhrase)(Sub(f)
                                                       f.txtPassPhrase.Text = ""
                                                       f.btnStart.PerformClick()
                                                       f.txtPassPhrase.Text = "wrong phrase"
                                                       f.btnStart.PerformClick()
                                                       ' This runs after the empty and the wrong attempt
                                                       ' but before the right one, so it checks the state a
                                                       ' refused unlock leaves behind.
                                                       Assert.Equal(before, File.ReadAllBytes(SettingsFile()))
                                                       f.txtPassPhrase.Text = "right phrase"
                                                       f.btnStart.PerformClick()
                                                   End Sub),
                       Message(), Message())
                   Assert.True(InitializeApplication())
                   d.Done()
                   Assert.Equal("right phrase", gSettings.setting("Password"))
                   ' Messages keeps box texts in the order they opened, one per refused click:
                   ' empty first, then wrong.
                   Assert.Equal({"You must provide your Encrypted Mail pass phrase.", "The pass phrase you entered is invalid.  Please try again."}, d.Messages)
               End Sub)
    End Sub

    ' The wizard's notice, ticked as read and passed.
    Private Function NoticeRead() As Action(Of Form)
        ' The agree box is ticked before Next.
        Return Dialog(Of frmPreWizard)(Sub(f)
                                           f.chkAgree.Checked = True
                                           f.btnNext.PerformClick()
                                       End Sub)
    End Function

    ' The first steps of the wizard: the notice, then the pass phrase with its rules.
    Private Function WizardUpToServices(ByVal phrase As String) As Action(Of Form)()
        ' Two handlers answer two message boxes. The first comes from the phrase "short", which
        ' the step refuses. The second comes from the confirmation with "x" appended, which does
        ' not match. Only the third click, with both fields equal, passes.
        Return {NoticeRead(),
                Dialog(Of frmStartupWizard)(Sub(f)
                                                f.txtPassPhrase.Text = "short"
                                                f.txtConfirmation.Text = "short"
                                                f.btnNext.PerformClick()
                                                f.txtPassPhrase.Text = phrase
                                                f.txtConfirmation.Text = phrase & "x"
                                                f.btnNext.PerformClick()
                                                f.txtConfirmation.Text = phrase
                                                f.btnNext.PerformClick()
                                            End Sub),
                Message(), Message()}
    End Function

    ' Then the manual SMTP set-up, up to the address step.
    Private Function WizardUpToAddress(ByVal phrase As String) As List(Of Action(Of Form))
        ' A new list is returned so each caller can append its own later steps without changing
        ' the array from WizardUpToServices.
        Dim steps As New List(Of Action(Of Form))(WizardUpToServices(phrase))
        steps.Add(Dialog(Of frmWizardServices)(Sub(f)
                                                   ' Picking Other leads to the SMTP server step
                                                   ' handled next, instead of any listed service.
                                                   f.rdoOther.Checked = True
                                                   f.btnNext.PerformClick()
                                               End Sub))
        steps.Add(Dialog(Of frmStartupSMTPWizard)(Sub(f)
                                                      ' The server and port typed here are what the
                                                      ' first-run test later reads back as SMTPServer,
                                                      ' with SMTPSSL saved as "N".
                                                      f.txtSTMPServer.Text = "127.0.0.1"
                                                      f.txtSTMPPort.Text = "2525"
                                                      f.btnNext.PerformClick()
                                                  End Sub))
        Return steps
    End Function

    <Fact>
    Sub FirstRunWizardRegistersANewKeyAndSavesTheSettingsUnderThePassPhrase()
        Ui.Run(Sub()
                   Reset()
                   Dim address As String = NewAddress("wizard")
                   Dim steps As List(Of Action(Of Form)) = WizardUpToAddress("wizard phrase")
                   ' Every field on the address step is filled, so the step has nothing to refuse
                   ' and no message box appears.
                   steps.Add(Dialog(Of frmStartupWizard_email)(Sub(f)
                                                                   f.txtEmail.Text = address
                                                                   f.rdoFemale.Checked = True
                                                                   f.cboCountry.SelectedIndex = 0
                                                                   f.txtPostalCode.Text = "12345"
                                                                   f.txtEmailName.Text = "Wizard User"
                                                                   f.btnNext.PerformClick()
                                                               End Sub))
                   steps.Add(Dialog(Of frmStartupWizardThankyou)(Sub(f) f.cmdFinish.PerformClick()))
                   Dim d As New Dialogs(steps.ToArray())

                   InitializeApplication()
                   ' ConfigureApplication returns True only when the wizard ran to its Finish
                   ' button, here pressed on the thank-you step.
                   Dim completed As Boolean = ConfigureApplication()
                   d.Done()
                   Assert.True(completed)
                   ' Only the pass-phrase step's two refusals produced messages, and the second is
                   ' the retype request for the mismatched confirmation.
                   Assert.Equal(2, d.Messages.Count)
                   Assert.StartsWith("Please retype", d.Messages(1))

                   ' The settings are read back under the wizard's phrase, so this also shows they
                   ' were saved under that phrase.
                   Dim saved As New cSettings(SettingsFile(), "wizard phrase")
                   ' The key service's record is tab-separated. Field 0 is compared with SenderID
                   ' and field 2 with the public key.
                   Dim record() As String = Split(New com.obvoro.www.Service().GetKeyByEmail(address), vbTab)
                   Assert.Equal(record(0), saved.setting("SenderID"))
                   Assert.Equal("127.0.0.1", saved.setting("SMTPServer"))
                   Assert.Equal("N", saved.setting("SMTPSSL"))
                   ' The key registered is the public half of the private key kept.
                   Dim rsa As New Security.Cryptography.RSACryptoServiceProvider()
                   rsa.FromXmlString(saved.setting("PrivateKey"))
                   ' ToXmlString(False) exports only the public parameters, so equality shows the
                   ' service holds the public half of the saved private key.
                   Assert.Equal(rsa.ToXmlString(False), record(2))
               End Sub)
    End Sub

    <Fact>
    Sub WizardLeftBeforeTheEndEndsEveryStepAndLeavesNoSettings()
        ' Closed on the pass-phrase step after going back from the next; cancelled three steps deeper.
        Dim closed() As Action(Of Form) = {
            NoticeRead(),
            Dialog(Of frmStartupWizard)(Sub(f)
                                            ' Next on this step saves the settings file. The
                                            ' services step, answered with Previous, returns here,
                                            ' and the window is then closed while that file
                                            ' exists.
                                            f.txtPassPhrase.Text = "closed phrase"
                                            f.txtConfirmation.Text = "closed phrase"
                                            f.btnNext.PerformClick()
                                            Assert.True(File.Exists(SettingsFile()))
                                            f.Close()
                                        End Sub),
            Dialog(Of frmWizardServices)(Sub(f) f.btnPrevious.PerformClick())}
        Dim cancelled As List(Of Action(Of Form)) = WizardUpToAddress("cancel phrase")
        ' Button1 on the address step ends the wizard there, after the pass phrase and SMTP steps
        ' have already run.
        cancelled.Add(Dialog(Of frmStartupWizard_email)(Sub(f) f.Button1.PerformClick()))
        ' Each handler list gets its own Ui.Run and Reset. Both must make ConfigureApplication
        ' return False and leave no settings file.
        For Each steps() As Action(Of Form) In {closed, cancelled.ToArray()}
            Ui.Run(Sub()
                       Reset()
                       Dim d As New Dialogs(steps)
                       InitializeApplication()
                       Assert.False(ConfigureApplication())
                       d.Done()
                       Assert.False(File.Exists(SettingsFile()))
                   End Sub)
        Next
    End Sub

    <Fact>
    Sub InstallerRollsBackWhenTheWizardIsCancelled()
        Ui.Run(Sub()
                   Reset()
                   Dim steps As New List(Of Action(Of Form))(WizardUpToServices("install phrase"))
                   steps.Add(Dialog(Of frmWizardServices)(Sub(f)
                                                              f.btncancel.PerformClick()
                                                              ' The pass-phrase step saved them in the program's own folder.
                                                              Assert.True(File.Exists(SettingsFile()))
                                                          End Sub))
                   Dim d As New Dialogs(steps.ToArray())
                   ' SetupConfigure returns False when the wizard is cancelled, and the settings
                   ' file the pass-phrase step wrote must be deleted again.
                   Assert.False(New Installer().SetupConfigure())
                   d.Done()
                   Assert.False(File.Exists(SettingsFile()))
               End Sub)
    End Sub

    <Fact>
    Sub ImportRestoresExportedSettingsOnlyForTheirPassPhrase()
        Dim address As String = NewAddress("import")
        ' GetTempFileName creates the empty file that ExportKeys writes into and the import's file
        ' dialog is pointed at.
        Dim keyFile As String = Path.GetTempFileName()
        Dim exported() As Byte = Nothing
        ' The wizard's Import with the key file; each run on a thread of its own.
        Dim import = Sub(phrase As String, answer As Action(Of Form))
                         Ui.Run(Sub()
                                    Reset()
                                    Dim d As New Dialogs(
                                        NoticeRead(),
                                        Dialog(Of frmStartupWizard)(Sub(f)
                                                                        f.txtPassPhrase.Text = phrase
                                                                        f.txtConfirmation.Text = phrase
                                                                        f.btnImport.PerformClick()
                                                                        f.Close()
                                                                    End Sub),
                                        CommonDialog(keyFile), answer)
                                    InitializeApplication()
                                    ConfigureApplication()
                                    d.Done()
                                End Sub)
                     End Sub
        Ui.Run(Sub()
                   Configure("export phrase", address)
                   ExportKeys("export phrase", keyFile)
                   exported = File.ReadAllBytes(keyFile)
               End Sub)

        ' A wrong phrase gets one message box, leaves the exported file unchanged, and does not
        ' mark the wizard complete.
        import("wrong phrase", Message())
        Assert.Equal(exported, File.ReadAllBytes(keyFile))
        Assert.False(gbWizardComplete)

        ' With the export phrase, the message box is answered No. The wizard counts as complete
        ' and saves the imported address and sender id under that phrase.
        import("export phrase", Message(DialogResult.No))
        Assert.True(gbWizardComplete)
        Dim saved As New cSettings(SettingsFile(), "export phrase")
        Assert.Equal(address, saved.setting("EmailAddress"))
        Assert.Equal(gSenderId.ToString(), saved.setting("SenderID"))
        File.Delete(keyFile)
    End Sub

    ' The program's start with its arguments, unlocked with the phrase, up to the first message
    ' window, whose rich text is returned; then Exit on the tray menu.
    Private Function StartAndExitFromTheTray(ByVal args() As String, ByVal phrase As String, ByVal ParamArray answers() As Action(Of Form)) As String
        ' Cleared so the start asks for the phrase through dlgAppPassPhrase, which is the first
        ' handler below.
        gSettings = Nothing
        Dim rtf As String = Nothing
        ' Every 100 ms the timer looks for the first message window. Once one is open, it keeps
        ' that window's rich text and presses Exit on the hidden form's menu, which lets Main
        ' return.
        Dim tray As New Timer With {.Interval = 100}
        AddHandler tray.Tick, Sub()
                                  Dim opened As frmMailMessage = Application.OpenForms.OfType(Of frmMailMessage)().FirstOrDefault()
                                  If opened IsNot Nothing Then
                                      ' Stopped first so a later tick cannot press Exit a second
                                      ' time.
                                      tray.Stop()
                                      rtf = opened.txtMessage.Rtf
                                      gfrmHidden.mnuExit.PerformClick()
                                  End If
                              End Sub
        tray.Start()
        Dim steps As New List(Of Action(Of Form)) From {
            Dialog(Of dlgAppPassPhrase)(Sub(f)
                                            f.txtPassPhrase.Text = phrase
                                            f.btnStart.PerformClick()
                                        End Sub),
            Dialog(Of frmStartupWizard_Demogr)(Sub(f) f.Close())}
        steps.AddRange(answers)
        Dim d As New Dialogs(steps.ToArray())
        StartUp.Main(args)
        d.Done()
        ' Nothing is returned if no message window ever opened.
        Return rtf
    End Function

    <Fact>
    Sub StartUnlocksAsksForDemographicsOpensAMessageAndEndsFromTheTray()
        Ui.Run(Sub()
                   Configure("start phrase", NewAddress("start"))
                   ' With no arguments, a message window still opens. Its rich text is required to
                   ' exist, and the idle monitor is set during the start.
                   Assert.NotNull(StartAndExitFromTheTray(New String() {}, "start phrase"))
                   Assert.NotNull(gIdleMonitor)
               End Sub)
    End Sub

    <Fact>
    Sub StartWithAReceivedFileShowsItsFormatting()
        Ui.Run(Sub()
                   ' The message is made bold by selecting all its text and pressing the Bold
                   ' button. AliceToBob's result is then given to the program as its only
                   ' argument.
                   Dim em As String = AliceToBob(NewAddress("bob"), "Formatted", "bold words",
                                                 Sub(frm)
                                                     frm.txtMessage.SelectAll()
                                                     frm.tsBold.PerformClick()
                                                 End Sub)
                   Dim rtf As String = StartAndExitFromTheTray({em}, "bob's phrase",
                                                              Dialog(Of dlgGetPassphrase)(Sub(f) f.btnOK.PerformClick()))
                   Assert.Contains("bold words", rtf)
                   ' The word must come back along with the RTF bold control word, so the
                   ' formatting survived and not only the text.
                   Assert.Contains("\b", rtf)
               End Sub)
    End Sub

    <Fact>
    Sub DemographicsNeedEveryFieldAndSetTheAdvertisingFlagOnceSent()
        Ui.Run(Sub()
                   Configure("demographics phrase", NewAddress("demographics"))
                   ' Gives all four lists a choice before Send.
                   Dim fill = Sub(f As frmStartupWizard_Demogr)
                                  f.cboMaritalStatus.SelectedIndex = 1
                                  f.cboAgeRange.SelectedIndex = 0
                                  f.cboIncomeLevel.SelectedIndex = 2
                                  f.cboProfession.SelectedIndex = 3
                                  f.btnSend.PerformClick()
                              End Sub
                   ' The service address is kept so it can be put back for the second send.
                   Dim service As String = My.MySettings.Default.encryptedMail_com_obvoro_www_Service
                   ' Pointing the service at port 9 on the local machine makes the send fail. The
                   ' first Send, with nothing chosen, is refused for marital status, and the
                   ' failed send after fill shows the second message. Even so, the form still
                   ' closes with OK and AdvertisingFlag stays empty.
                   My.MySettings.Default("encryptedMail_com_obvoro_www_Service") = "http://127.0.0.1:9/keymanager/service.asmx"
                   Dim d As New Dialogs(Dialog(Of frmStartupWizard_Demogr)(Sub(f)
                                                                               f.btnSend.PerformClick()
                                                                               fill(f)
                                                                           End Sub),
                                        Message(), Message())
                   Assert.Equal(DialogResult.OK, New frmStartupWizard_Demogr().ShowDialog())
                   d.Done()
                   Assert.Equal({"You must specify your marital status to continue.", "We were unable to transmit your demographics. You will be asked again later.  Thanks!"}, d.Messages)
                   Assert.Equal("", gSettings.setting("AdvertisingFlag"))

                   My.MySettings.Default("encryptedMail_com_obvoro_www_Service") = service
                   ' With the real address back, the same filled send succeeds and sets
                   ' AdvertisingFlag to "2".
                   d = New Dialogs(Dialog(Of frmStartupWizard_Demogr)(fill))
                   Call New frmStartupWizard_Demogr().ShowDialog()
                   d.Done()
                   Assert.Equal("2", gSettings.setting("AdvertisingFlag"))
               End Sub)
    End Sub

End Class
