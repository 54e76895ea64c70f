''' <summary>
''' Runs end-to-end sends and opens of encrypted mail files through the message window, against the
''' SMTP mail folder and the key service that the profile helpers use. Send clicks Send with queued
''' answers and returns the messages shown. The tests then read delivered mail with MailsTo and
''' ReceivedFile, switch to the recipient's saved profile with UseProfile, and open the file with
''' Open. They cover key lookup and caching, missing keys, bad and duplicate addresses, the
''' attachment size limit, web-mail mode and an altered file.
''' </summary>
Public Class MailTests

    ''' <summary>
    ''' The answers are queued before the click, and Done is called after it. The returned list
    ''' holds the text of each message shown during the send, in order.
    ''' </summary>
    Private Shared Function Send(ByVal frm As frmMailMessage, ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim d As New Dialogs(answers)
        frm.btnSend.PerformClick()
        d.Done()
        Return d.Messages
    End Function

    <Fact>
    Sub SendMailsEachRecipientItsOwnSignedEncryptedFile()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   Configure("bob's phrase", bob)
                   ' Bob's settings file is copied now because the next Configure calls Reset,
                   ' which deletes it.
                   Dim bobProfile() As Byte = File.ReadAllBytes(SettingsFile())
                   ' Carol gets an address but no Configure, so her address has no registered key.
                   Dim carol As String = NewAddress("carol")
                   Dim alice As String = NewAddress("alice")
                   Configure("alice's phrase", alice)

                   ' Bob is written as a bare address and Carol as a name with her address in
                   ' brackets. The message phrase entered here is the one Bob types later to open
                   ' his copy.
                   Dim frm As frmMailMessage = Compose(bob & "; Carol [" & carol & "]", "Hello", "Secret text", "shared phrase")
                   frm.lstAttachments.Items.Add(New emAttachment(TempFile("notes.txt", "attached text")))
                   ' Yes answers the single prompt about Carol not being a user, and the send goes
                   ' on.
                   Dim messages As List(Of String) = Send(frm, Message(DialogResult.Yes))
                   Assert.StartsWith("It appears as though the recipient of your message is not an encrypted::Mail user.", messages.Single())

                   ' Bob's key came from the key service into the saved key cache; both went into
                   ' the type-ahead cache.
                   Assert.True(gdictPublicKeys.ContainsKey(bob))
                   Assert.True(File.Exists(msCacheFilename))
                   Assert.True(File.Exists(msTypeAheadFilename))
                   Assert.Contains(carol, gscEmailAddresses.Cast(Of String)())
                   Assert.Contains("This is an encrypted email.", MailsTo(carol).Single())
                   ' Bob's .em file is decoded from the base64 attachment of the one mail he
                   ' received.
                   Dim forBob As String = ReceivedFile(bob)

                   ' Opening as Bob needs his private key, so his saved profile replaces Alice's.
                   UseProfile(bobProfile, "bob's phrase")
                   Dim opened As frmMailMessage = Open(forBob, "shared phrase")
                   Assert.Equal(alice, opened.txtFrom.Text)
                   Assert.Equal("Hello", opened.txtSubject.Text)
                   Assert.Contains("Secret text", opened.txtMessage.Text)
                   Assert.Equal("notes.txt", opened.lstAttachments.Items(0).ToString())
                   ' A received message is shown read-only.
                   Assert.True(opened.txtMessage.ReadOnly)
               End Sub)
    End Sub

    <Fact>
    Sub SendAsksForAPassPhraseOnlyWhereAnAddressHasNoKey()
        Ui.Run(Sub()
                   Configure("alice's phrase", NewAddress("alice"))
                   Dim dave As String = NewAddress("dave")
                   Dim erin As String = NewAddress("erin")
                   ' Neither address has a key, so one message lists both and nothing is mailed.
                   Dim messages As List(Of String) = Send(Compose(dave & ";" & erin, "No keys", "text"), Message())
                   Assert.StartsWith("Encrypted::Mail is unable to find a public key for the following addresses: ", messages.Single())
                   Assert.Contains(dave, messages.Single())
                   Assert.Contains(erin, messages.Single())
                   Assert.Empty(MailsTo(dave))

                   ' A Cc address is looked up as a To address is.
                   Dim withCc As frmMailMessage = Compose(gSettings.setting("EmailAddress"), "Cc", "text")
                   withCc.txtCC.Text = dave
                   messages = Send(withCc, Message())
                   Assert.StartsWith("Encrypted::Mail is unable to find a public key for '" & dave & "'", messages.Single())
                   Assert.Empty(MailsTo(dave))

                   ' A malformed address is reported, and the message stays to be corrected.
                   Dim malformed As frmMailMessage = Compose("dave at example.com", "Malformed", "text")
                   messages = Send(malformed, Message())
                   Assert.StartsWith("Please check the recipient addresses", messages.Single())
                   Assert.False(malformed.IsDisposed)
                   Assert.Equal(Cursors.Default, malformed.Cursor)

                   ' The same address twice, in any case, is mailed once.
                   Dim frank As String = NewAddress("frank")
                   ' The upper-cased copy differs only in case. One not-a-user prompt and a single
                   ' mail show it was treated as one recipient.
                   messages = Send(Compose(frank & "; " & frank.ToUpper(), "Once", "text", "a phrase"), Message(DialogResult.Yes))
                   Assert.StartsWith("It appears as though", messages.Single())
                   Assert.Single(MailsTo(frank))
               End Sub)
    End Sub

    <Fact>
    Sub EveryKeyFetchedForASendLoadsFromTheCacheAfterARestart()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   Configure("bob's phrase", bob)
                   Dim carol As String = NewAddress("carol")
                   Configure("carol's phrase", carol)
                   Configure("alice's phrase", NewAddress("alice"))
                   ' Both recipients have keys, so the send shows no message at all.
                   Assert.Empty(Send(Compose(bob & ";" & carol, "Keys", "text")))
                   ' There are two rounds, and each one clears memory, reloads from the file,
                   ' checks and saves again. The second round therefore reads the file that
                   ' saveKeyCache wrote.
                   For Each restart As Integer In {1, 2}
                       gdictPublicKeys.Clear()
                       loadKeyCache("alice's phrase")
                       Assert.Equal({bob, carol}, gdictPublicKeys.Keys.OrderBy(Function(k) k))
                       ' One record a key, whatever the number of saves.
                       Assert.All(gdictPublicKeys, Sub(k) Assert.Equal(k.Key, Split(k.Value, vbTab)(1)))
                       saveKeyCache()
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub AnAttachmentOverTenMegabytesIsRefused()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   Configure("bob's phrase", bob)
                   Dim big As String = TempFile("big.bin", "")
                   Using fs As New FileStream(big, FileMode.Create)
                       ' 10 * 1024 * 1024 + 1 = 10,485,761 bytes, one byte over ten megabytes.
                       fs.SetLength(10 * 1024 * 1024 + 1)
                   End Using
                   Dim frm As frmMailMessage = Compose(bob, "Big", "text")
                   frm.lstAttachments.Items.Add(New emAttachment(big))
                   ' The refusal surfaces as an exception out of the click. It is recorded rather
                   ' than thrown, and no mail goes out.
                   Dim refused As Exception = Record.Exception(Sub() frm.btnSend.PerformClick())
                   Assert.IsType(Of ExceptionDorteFenMailFile)(refused)
                   Assert.Empty(MailsTo(bob))

                   ' A file closed after the refusal still opens, without the refused attachment.
                   Dim em As String = TempFile("refused.em", "")
                   Dim mail As New encrypteMailFile()
                   ' Builds a file directly through encrypteMailFile to see that an Attach that
                   ' throws still leaves it able to close and open.
                   mail.Create(em, gSenderId, "", "", bob, bob, "", "", "Big", "", "", "text", 0)
                   Assert.Throws(Of ExceptionDorteFenMailFile)(Sub() mail.Attach(big))
                   mail.Close()
                   Dim opened As New encrypteMailFile()
                   opened.Open(em, "")
                   ' The attachment list is empty because the refused file never went in.
                   Assert.Empty(opened.AttachmentNames)
               End Sub)
    End Sub

    <Fact>
    Sub WebMailModeSavesTheFileOnTheDesktopUntilTheUserIsTold()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   Configure("bob's phrase", bob)
                   ' NonSendingMode with no SMTP server makes Send save the file instead of
                   ' mailing it.
                   gSettings.setting("NonSendingMode") = "y"
                   gSettings.setting("SMTPServer") = ""
                   Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
                   Dim saved As String = Nothing
                   Dim messages As List(Of String) = Send(Compose(bob, "Web mail", "text"),
                                                          Sub(f)
                                                              ' The prompt quotes the saved path between single
                                                              ' quotes. The file is checked while the prompt is
                                                              ' open, since after OK it no longer exists, and its
                                                              ' first three bytes must read EM1.
                                                              saved = Split(MessageText(f), "'")(1)
                                                              Assert.Equal("EM1", Text.Encoding.ASCII.GetString(File.ReadAllBytes(saved), 0, 3))
                                                              f.DialogResult = DialogResult.OK
                                                          End Sub)
                   Assert.StartsWith(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), saved)
                   Assert.False(File.Exists(saved))
                   Assert.Empty(MailsTo(bob))
               End Sub)
    End Sub

    <Fact>
    Sub OpenNeedsTheRightPhraseAndAnUnalteredFile()
        Ui.Run(Sub()
                   Dim bob As String = NewAddress("bob")
                   ' AliceToBob leaves Bob's profile in use, so the file opens with his key.
                   Dim em As String = AliceToBob(bob, "Signed", "Signed text")
                   ' A wrong phrase shows one message and disposes the window.
                   Dim wrong As frmMailMessage = Open(em, "wrong phrase", Message())
                   Assert.True(wrong.IsDisposed)

                   ' Sent to Bob's key with no pass phrase: an empty phrase opens it.
                   Assert.Equal("Signed", Open(em, "").txtSubject.Text)

                   ' One byte changed inside the first segment's signature.
                   Dim bytes() As Byte = File.ReadAllBytes(em)
                   ' The data start is 24 plus the Int32 read at offset 20 of the file.
                   Dim dataStart As Integer = 24 + BitConverter.ToInt32(bytes, 20)
                   ' For a bob address of 23 characters (3 + 8 + 12) this is 6 + 4 + 46 + 4 = 60.
                   Dim signatureStart As Integer = 6 + 4 + 2 * bob.Length + 4
                   ' Flips the lowest bit of the byte three into the 16-byte block two blocks past
                   ' the one holding signatureStart. For example, 60 \ 16 = 3 and (3 + 2) * 16 + 3
                   ' = 83 bytes past dataStart.
                   bytes(dataStart + (signatureStart \ 16 + 2) * 16 + 3) = bytes(dataStart + (signatureStart \ 16 + 2) * 16 + 3) Xor CByte(1)
                   Dim alteredFile As String = em & ".altered.em"
                   File.WriteAllBytes(alteredFile, bytes)
                   Dim warnings As New List(Of String)
                   ' The signature warning is answered with OK and its text is kept, and the
                   ' window is still disposed.
                   Dim altered As frmMailMessage = Open(alteredFile, "", Sub(f)
                                                                   warnings.Add(MessageText(f))
                                                                   f.DialogResult = DialogResult.OK
                                                               End Sub)
                   Assert.True(altered.IsDisposed)
                   Assert.StartsWith("There is a problem with the digital signature", warnings.Single())
               End Sub)
    End Sub

End Class
