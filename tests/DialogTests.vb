''' <summary>
''' Tests drive the mail form's dialogs from inside Ui.Run and check what the dialogs leave behind:
''' the contact list, the outgoing server settings and an exported key file. Each test first calls
''' Configure with a pass phrase and an address, then opens a compose form or starts an export.
''' Before a menu item or button opens dialogs, the test queues one handler per expected dialog or
''' message box in a Dialogs object, in the order they will appear. Afterwards it checks results by
''' reading the settings file again with a new cSettings and the same pass phrase.
''' </summary>
Public Class DialogTests

    <Fact>
    Sub AddressBookKeepsContactsInTheSettingsAndFillsTheAddressBoxes()
        Ui.Run(Sub()
                   Configure("book phrase", NewAddress("book"))
                   Dim frm As frmMailMessage = Compose("", "Contacts", "text")
                   ' Fills the name and address boxes and presses Add, as a user would, so the add
                   ' and duplicate rules of dlgContactList are exercised.
                   Dim add = Sub(f As dlgContactList, name As String, email As String)
                                 f.txtName.Text = name
                                 f.txtEmail.Text = email
                                 f.btnAdd.PerformClick()
                             End Sub
                   Dim d As New Dialogs(Dialog(Of dlgContactList)(Sub(f)
                                                                      add(f, "Carol", "carol@example.com")
                                                                      add(f, "Bob", "bob@example.com")
                                                                      ' Has the same name as an earlier contact but a new
                                                                      ' address, so it is refused; the queued Message
                                                                      ' handler takes the box that reports it.
                                                                      add(f, "Bob", "other@example.com")
                                                                      add(f, "Zed", "zed@example.com")
                                                                      ' After the refused duplicate there are three
                                                                      ' contacts. The saved result is Bob then Carol, so
                                                                      ' index 2 must be Zed, which holds when the list is
                                                                      ' ordered by name.
                                                                      f.lstContacts.SelectedIndex = 2
                                                                      f.btnRemove.PerformClick()
                                                                      f.btnClose.PerformClick()
                                                                  End Sub),
                                        Message())
                   frm.mnuManageAddressBook.PerformClick()
                   d.Done()
                   Assert.Equal("There is already a contact named 'Bob'.", d.Messages.Single())
                   Dim saved As New cSettings(SettingsFile(), "book phrase")
                   ' Saved contacts come back in list order, each given as name and address.
                   Assert.Equal({"Bob bob@example.com", "Carol carol@example.com"},
                                Enumerable.Range(0, saved.NumberOfContacts).Select(Function(i) saved(i).Name & " " & saved(i).EmailAddress))

                   ' The first dialog checks two contacts and confirms with OK. The second checks
                   ' one and cancels, and must leave the To box unchanged.
                   d = New Dialogs(Dialog(Of dlgChooseContacts)(Sub(f)
                                                                    f.lstContacts.SetItemChecked(0, True)
                                                                    f.lstContacts.SetItemChecked(1, True)
                                                                    f.btnOK.PerformClick()
                                                                End Sub),
                                   Dialog(Of dlgChooseContacts)(Sub(f)
                                                                    f.lstContacts.SetItemChecked(1, True)
                                                                    f.btnCancel.PerformClick()
                                                                End Sub))
                   frm.btnTo.PerformClick()
                   frm.btnTo.PerformClick()
                   d.Done()
                   ' Chosen contacts are written as "name [address]" and joined with ";" with no
                   ' spaces.
                   Assert.Equal("Bob [bob@example.com];Carol [carol@example.com]", frm.txtTo.Text)

                   ' A settings file of the old plain form keeps its contacts when it is saved encrypted.
                   File.WriteAllText(SettingsFile(), "Password=book phrase" & vbCrLf & "*" & vbCrLf & "Old" & vbTab & "old@example.com" & vbCrLf)
                   ' The plain file has a Password= line, a "*" line and tab-separated contacts.
                   ' This first load is kept only for what it does to the file; the second load
                   ' reads back what it left.
                   Dim migrated As New cSettings(SettingsFile(), "book phrase")
                   Dim reopened As New cSettings(SettingsFile(), "book phrase")
                   Assert.Equal("old@example.com", reopened(0).EmailAddress)
               End Sub)
    End Sub

    <Fact>
    Sub OptionsSaveTheOutgoingServerOnOkOnly()
        Ui.Run(Sub()
                   Configure("options phrase", NewAddress("options"))
                   Dim frm As frmMailMessage = Compose("", "Options", "text")
                   Dim d As New Dialogs(Dialog(Of dlgSMTPServerSettings)(Sub(f)
                                                                             ' The first dialog shows the server Configure set,
                                                                             ' then cancels after an edit.
                                                                             Assert.Equal("127.0.0.1", f.txtServer.Text)
                                                                             f.txtServer.Text = "mail.example.com"
                                                                             f.btnCancel.PerformClick()
                                                                         End Sub),
                                        Dialog(Of dlgSMTPServerSettings)(Sub(f)
                                                                             f.txtServer.Text = "localhost"
                                                                             f.txtPort.Text = "2525"
                                                                             f.txtUsername.Text = "user"
                                                                             f.txtPassword.Text = "secret"
                                                                             f.chkSSL.Checked = True
                                                                             f.btnOK.PerformClick()
                                                                         End Sub))
                   frm.mnuSMTPSettings.PerformClick()
                   ' After Cancel the global settings still hold the old server, so nothing is
                   ' saved before OK.
                   Assert.Equal("127.0.0.1", gSettings.setting("SMTPServer"))
                   frm.mnuSMTPSettings.PerformClick()
                   d.Done()
                   Dim saved As New cSettings(SettingsFile(), "options phrase")
                   ' The SSL check box is saved as "Y".
                   Assert.Equal({"localhost", "2525", "user", "secret", "Y"},
                                {"SMTPServer", "SMTPPort", "SMTPUsername", "SMTPPassword", "SMTPSSL"}.Select(Function(n) saved.setting(n)))
               End Sub)
    End Sub

    <Fact>
    Sub SendWithoutAServerOffersTheOptionsAndSendsWithWhatTheySave()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   Configure("bob's phrase", bob)
                   ' An empty server makes Send ask first; the Yes answer opens the server dialog,
                   ' and the mail goes out with the value saved there.
                   gSettings.setting("SMTPServer") = ""
                   Dim frm As frmMailMessage = Compose(bob, "After options", "text")
                   Dim d As New Dialogs(Message(DialogResult.Yes),
                                        Dialog(Of dlgSMTPServerSettings)(Sub(f)
                                                                             f.txtServer.Text = "127.0.0.1"
                                                                             f.btnOK.PerformClick()
                                                                         End Sub))
                   frm.btnSend.PerformClick()
                   d.Done()
                   ' Exactly one mail reaches the address, so the send after the options were
                   ' saved ran once.
                   Assert.Single(MailsTo(bob))
               End Sub)
    End Sub

    <Fact>
    Sub ExportWritesAKeyFileOnlyForThePassPhrase()
        Ui.Run(Sub()
                   Dim address As String = NewAddress("export")
                   Configure("export phrase", address)
                   Dim keyFile As String = Path.Combine(Path.GetDirectoryName(TempFile("x", "")), "keys.emk")
                   Dim refused As New List(Of String)
                   ' With the wrong phrase, the handler records the text of the box and closes it
                   ' with OK.
                   ExportKeys("wrong phrase", keyFile, Sub(f)
                                                           refused.Add(MessageText(f))
                                                           f.DialogResult = DialogResult.OK
                                                       End Sub)
                   ' The refusal message must appear, and no key file may be written.
                   Assert.StartsWith("You did not enter the correct pass phrase.", refused.Single())
                   Assert.False(File.Exists(keyFile))

                   ' With the right phrase, the exported file must be readable as settings under
                   ' that phrase, with the same private key and address.
                   ExportKeys("export phrase", keyFile)
                   Dim exported As New cSettings(keyFile, "export phrase")
                   Assert.Equal(gSettings.setting("PrivateKey"), exported.setting("PrivateKey"))
                   Assert.Equal(address, exported.setting("EmailAddress"))
               End Sub)
    End Sub

End Class
