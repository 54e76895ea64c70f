''' <summary>
''' Drives the pass-phrase guards through the UI on fresh profiles: changing the phrase in the
''' Change Pass Phrase window, and the idle lock that makes New Message ask for the phrase again.
''' Each test builds profiles with Configure, answers the windows it opens through a Dialogs queue,
''' and then checks the messages shown and the state left in the globals and saved files.
''' </summary>
Public Class GuardTests

    <Fact>
    Sub ChangePassPhraseFollowsTheWizardRulesAndKeepsEverythingReadable()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   ' Bob is configured first so his key is registered. The last Configure resets
                   ' the profile, so Alice's profile is the one in use, with 'old phrase' as its
                   ' current phrase.
                   Configure("bob's phrase", bob)
                   Configure("old phrase", NewAddress("alice"))
                   Dim d As New Dialogs()
                   ' Sending to Bob puts his key into the key cache and his address into the
                   ' type-ahead cache, so the reload at the end can show that both survive the
                   ' change of phrase.
                   Compose(bob, "Cache", "text").btnSend.PerformClick()
                   d.Done()

                   ' Fills the change window and clicks OK. The window is looked up on every
                   ' attempt, and Single() succeeds each time, so it stays open after a rejected
                   ' attempt.
                   Dim attempt = Sub(current As String, phrase As String, confirmation As String)
                                     Dim f As frmChangePassword = Application.OpenForms.OfType(Of frmChangePassword)().Single()
                                     f.txtCurrent.Text = current
                                     f.txtNew.Text = phrase
                                     f.txtConfirm.Text = confirmation
                                     f.btnOK.PerformClick()
                                 End Sub
                   gfrmHidden = New frmHidden()
                   gfrmHidden.mnuChangePassPhrase.PerformClick()
                   ' There is one answer per attempt: wrong current phrase, mismatched
                   ' confirmation, too short, then success. The asserts below check them in that
                   ' order.
                   d = New Dialogs(Message(), Message(), Message(), Message())
                   attempt("wrong phrase", "new phrase 1", "new phrase 1")
                   attempt("old phrase", "new phrase 1", "new phrase 2")
                   ' 'short' has five characters, below the minimum of 8 that the third message
                   ' names.
                   attempt("old phrase", "short", "short")
                   attempt("old phrase", "new phrase 1", "new phrase 1")
                   d.Done()
                   Assert.StartsWith("The current pass phrase you entered is invalid.", d.Messages(0))
                   Assert.StartsWith("Please retype your new pass phrase.", d.Messages(1))
                   Assert.StartsWith("Your encrypted::Mail pass phrase must be at least 8", d.Messages(2))
                   Assert.Equal("Your pass phrase has been changed.", d.Messages(3))
                   gfrmHidden.TrayIcon.Visible = False

                   ' After a restart the new phrase opens the settings and both caches.
                   Dim saved As New cSettings(SettingsFile(), "new phrase 1")
                   Assert.Equal("new phrase 1", saved.setting("Password"))
                   ' Both in-memory caches are cleared first, so the asserts prove the data came
                   ' back from the files under the new phrase.
                   gdictPublicKeys.Clear()
                   gscEmailAddresses.Clear()
                   loadKeyCache("new phrase 1")
                   LoadTypeAheadCache("new phrase 1")
                   Assert.True(gdictPublicKeys.ContainsKey(bob))
                   Assert.Contains(bob, gscEmailAddresses.Cast(Of String)())
               End Sub)
    End Sub

    <Fact>
    Sub AfterTheIdlePeriodNewMessageAsksForThePassPhrase()
        Ui.Run(Sub()
                   Configure("idle phrase", NewAddress("idle"))
                   ' A one-second idle period keeps the wait short. The loop pumps messages so the
                   ' monitor can set gbPasswordRequired, and it gives up after ten seconds.
                   gIdleMonitor = New DetectIdle(TimeSpan.FromSeconds(1))
                   Dim waited As Stopwatch = Stopwatch.StartNew()
                   While Not gbPasswordRequired AndAlso waited.Elapsed < TimeSpan.FromSeconds(10)
                       Application.DoEvents()
                       Threading.Thread.Sleep(50)
                   End While
                   Assert.True(gbPasswordRequired)

                   ' The timeout dialog first gets a wrong phrase, which produces the single error
                   ' message. It then gets the right phrase, which clears the flag and lets
                   ' exactly one message window open.
                   Dim d As New Dialogs(Dialog(Of dlgTimeoutCheck)(Sub(f)
                                                                       f.txtPassPhrase.Text = "wrong phrase"
                                                                       f.btnOK.PerformClick()
                                                                       f.txtPassPhrase.Text = "idle phrase"
                                                                       f.btnOK.PerformClick()
                                                                   End Sub),
                                        Message())
                   NewMessage()
                   d.Done()
                   Assert.Equal("The pass phrase you entered is invalid.  Please try again.", d.Messages.Single())
                   Assert.False(gbPasswordRequired)
                   Assert.Single(Application.OpenForms.OfType(Of frmMailMessage)())
                   ' This monitor's short period must not lock the tests that follow.
                   Dim timer As Timer = CType(GetType(DetectIdle).GetProperty("mTimer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(gIdleMonitor), Timer)
                   timer.Stop()
               End Sub)
    End Sub

End Class
