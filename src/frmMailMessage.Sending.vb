' Composes, sends and reads encrypted messages in the mail form. btnSend_Click reads SMTP settings
' from gSettings and parses the To, Cc and Bcc boxes into stacks with StackAddresses. It then
' checks that each recipient has a cached public key or that a pass phrase was given, and calls
' Mail2Address once per recipient. Mail2Address packs the body, header fields and attachments into
' an encrypteMailFile, then either mails it as an attachment over SMTP or, in non-sending mode,
' leaves it on the desktop. The other handlers manage attachments, pictures, reply, forward, undo
' and menu dialogs, sharing the counter gnCnt for unique temp names and msPassphrase for
' extracting attachments from currentEm.
Partial Public Class frmMailMessage
    Inherits System.Windows.Forms.Form

    ' Shows the find public keys contact dialog
    Private Sub btnBcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBcc.Click
        GetContacts(txtBcc)
    End Sub

    ' Shows the SMTP server settings dialog
    Private Sub mnuSMTPSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSMTPSettings.Click
        Dim dlg As New dlgSMTPServerSettings
        dlg.ShowDialog()
    End Sub

    ' Shows the address book manager dialog
    Private Sub mnuManageAddressBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuManageAddressBook.Click
        Dim dlg As New dlgContactList
        dlg.ShowDialog()
    End Sub

    ' Sends the message to all recipients after encrypting it.
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' All settings are read before any check, so the same values flow into every Mail2Address
        ' call; the port goes through Val, so a blank or non-numeric setting yields 0.
        Dim smtpServer As String = gSettings.setting("SMTPServer")
        Dim smtpPort As Integer = Val(gSettings.setting("SMTPPort"))
        Dim smtpUsername As String = gSettings.setting("SMTPUsername")
        ' You really shouldn't do this - I just did it for the sake of quick & dirty.
        Dim smtpPassword As String = gSettings.setting("SMTPPassword")
        ' The SSL flag matches only an uppercase Y, while NonSendingMode below matches only a
        ' lowercase y; both comparisons are case-sensitive.
        Dim bUseSSL As Boolean = (gSettings.setting("SMTPSSL") = "Y")
        Dim fromEmail As String = gSettings.setting("EmailAddress")
        Dim fromName As String = gSettings.setting("EmailName")
        ' In non-sending mode no SMTP server is needed, because Mail2Address writes files to the
        ' desktop instead, so the configuration check is skipped.
        If gSettings.setting("NonSendingMode") <> "y" Then
            If smtpServer.Length = 0 Then
                If MsgBox("You must configure your SMTP Server (outgoing mail) settings before you can send email.  Do you want to do that now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Dim dlg As New dlgSMTPServerSettings
                    ' Only an OK from the settings dialog reloads values from gSettings; the SSL
                    ' flag, sender address and sender name are not re-read, so they keep the
                    ' values read above.
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        smtpServer = gSettings.setting("SMTPServer")
                        smtpPort = Val(gSettings.setting("SMTPPort"))
                        smtpUsername = gSettings.setting("SMTPUsername")
                        ' You really shouldn't do this - I just did it for the sake of quick & dirty.
                        smtpPassword = gSettings.setting("SMTPPassword")
                    Else
                        ' User was unable or unwilling to configure SMTP server.. abort sending.
                        MsgBox("SMTP Server not configured. Email not sent.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Else
                    ' User was unable or unwilling to configure SMTP server.. abort sending.
                    MsgBox("SMTP Server not configured. Email not sent.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If
        End If
        ' This untrimmed value only decides whether a pass phrase was given; Mail2Address reads
        ' and trims the box again itself.
        Dim passphrase As String = txtPassPhrase.Text
        ' An empty body is replaced by a single space before any encryption takes place.
        If txtMessage.Text.Length = 0 Then
            txtMessage.Text = " "
        End If

        ' Addresses are pushed in the order they are typed and popped in reverse, so To entries
        ' A;B;C are sent C, then B, then A.
        Dim to_addresses As New Stack(Of System.Net.Mail.MailAddress)
        Dim cc_addresses As New Stack(Of System.Net.Mail.MailAddress)
        Dim bcc_addresses As New Stack(Of System.Net.Mail.MailAddress)
        ' The wait cursor must be reset on every exit path below; the FormatException handler and
        ' the reset after the key check both do so.
        Cursor = Windows.Forms.Cursors.WaitCursor
        Try
            ' To is passed untrimmed while Cc and Bcc are trimmed, but StackAddresses trims each
            ' entry, so the result is the same. Each box is de-duplicated on its own, so an
            ' address typed in both To and Cc stays in both stacks and is mailed twice.
            StackAddresses(to_addresses, txtTo.Text)
            StackAddresses(cc_addresses, txtCC.Text.Trim)
            StackAddresses(bcc_addresses, txtBcc.Text.Trim)
        Catch ex As FormatException
            Cursor = Windows.Forms.Cursors.Default
            MsgBox("Please check the recipient addresses: " & ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        ' bHaveNoPubKeyFor is true exactly when noPubKeyCount is above 0; the branching below uses
        ' only the count and the comma-joined list.
        Dim bHaveNoPubKeyFor As Boolean = False
        Dim strHaveNoPubKeyFor As String = ""
        Dim noPubKeyCount As Integer = 0
        Dim cachedKeys As Integer = 0
        ' First pass - verify we can find public keys to encrypt against, for To, Cc and Bcc alike
        For Each curTo As System.Net.Mail.MailAddress In to_addresses.Concat(cc_addresses).Concat(bcc_addresses)
            If cachePublicKey(curTo.Address) = False Then
                If strHaveNoPubKeyFor.Length > 0 Then
                    strHaveNoPubKeyFor &= ","
                End If
                noPubKeyCount += 1
                strHaveNoPubKeyFor &= curTo.Address
                bHaveNoPubKeyFor = True
            Else
                cachedKeys += 1
            End If
        Next
        ' The key cache is written back only when at least one lookup succeeded, so a run in which
        ' every lookup fails leaves it untouched.
        If cachedKeys > 0 Then
            saveKeyCache()
        End If
        Cursor = Windows.Forms.Cursors.Default
        Dim sMsg As String = ""
        ' If every recipient has a key, noPubKeyCount is 0, no prompt appears and sending goes
        ' ahead without a pass phrase.
        If noPubKeyCount = 1 Then
            ' With a pass phrase the user is only asked to confirm; without one the send stops and
            ' focus moves to the pass phrase box so it can be filled in.
            If passphrase.Length > 0 Then
                sMsg = "It appears as though the recipient of your message is not an encrypted::Mail user.  To ensure only the intended recipient receives your message, you must create a pass phrase for this message.  Use the instruction box to give them a 'hint' as to what the pass phrase is.  They must enter the correct pass phrase to decrypt this message.  Do you want to proceed?"
                If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                sMsg = "Encrypted::Mail is unable to find a public key for '" & strHaveNoPubKeyFor & "'.  They may not have installed Encrypted:Mail yet, so your email will be encryption will depend on the pass phrase.  Please supply a pass phrase and communicate it to them so they can decrypt the message."
                MsgBox(sMsg, MsgBoxStyle.Exclamation)
                txtPassPhrase.Focus()
                Exit Sub
            End If
        ElseIf noPubKeyCount > 0 Then
            ' Same rule as the single-recipient case, with every address that lacks a key listed
            ' in the message.
            If passphrase.Length > 0 Then
                sMsg = "Encrypted::Mail is unable to find a public key for the following addresses: " & strHaveNoPubKeyFor & ".  They may not have installed Encrypted:Mail yet, so your email encryption will depend on the pass phrase you specified.  Do you wish to send it anyway?"
                If MsgBox(sMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            Else
                sMsg = "Encrypted::Mail is unable to find a public key for the following addresses: " & strHaveNoPubKeyFor & ".  They may not have installed Encrypted:Mail yet, so your email encryption will depend on the pass phrase.  Please supply a pass phrase and communicate it to the recepients so they can decrypt the message."
                MsgBox(sMsg, MsgBoxStyle.Exclamation)
                txtPassPhrase.Focus()
                Exit Sub
            End If
        End If
        ' From here each recipient is handled separately: the form hides behind a progress window,
        ' the To, Cc and Bcc stacks are drained in that order, and each Pop hands one address and
        ' its type to Mail2Address.
        Cursor = Windows.Forms.Cursors.WaitCursor
        Dim wf As New frmWorking
        wf.Show()
        Me.Visible = False
        Do While to_addresses.Count > 0
            ' Refresh repaints the progress window between the blocking sends, because no messages
            ' are processed while this handler runs.
            wf.Refresh()
            Mail2Address(to_addresses.Pop, "to", fromEmail, fromName, smtpServer, smtpPort, smtpUsername, smtpPassword, bUseSSL)
        Loop
        Do While cc_addresses.Count > 0
            wf.Refresh()
            Mail2Address(cc_addresses.Pop, "cc", fromEmail, fromName, smtpServer, smtpPort, smtpUsername, smtpPassword, bUseSSL)
        Loop
        Do While bcc_addresses.Count > 0
            wf.Refresh()
            Mail2Address(bcc_addresses.Pop, "bcc", fromEmail, fromName, smtpServer, smtpPort, smtpUsername, smtpPassword, bUseSSL)
        Loop
        wf.Refresh()
        ' Mail2Address adds each SMTP-sent address to gscEmailAddresses, so the type-ahead cache
        ' is saved once after all sends; a failed send shows its own message and the loops go on
        ' to the next address.
        SaveTypeAheadCache()
        Cursor = Windows.Forms.Cursors.Default
        wf.Close()
        wf.Dispose()
        ' The form closes even if some sends failed, because Mail2Address reports its errors
        ' itself and returns no status.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Splits a semicolon-separated list into MailAddress objects pushed onto addressCollection,
    ''' skipping blanks and repeats. Each entry is either 'Name [address]' or a bare address; 'Ann
    ''' [x]' gives display name Ann and address x. Repeats are detected by lowercased address in a
    ''' dictionary local to one call, so de-duplication works only within one box.
    ''' </summary>
    Private Sub StackAddresses(ByVal addressCollection As Stack(Of System.Net.Mail.MailAddress), ByVal addresses As String)
        Dim address As String
        Dim strAddresses() As String
        Dim name As String = ""
        Dim addr As String = ""
        Dim lbrac As Integer
        strAddresses = Split(addresses, ";")
        Dim htIncludedAddresses As New Dictionary(Of String, Boolean)
        For Each address In strAddresses
            name = ""
            addr = ""
            ' lbrac > 0 requires text before the bracket; an entry that starts with '[' falls to
            ' the bare branch and goes whole, bracket included, to MailAddress.
            lbrac = address.IndexOf("[")
            If lbrac > 0 Then
                name = address.Substring(0, lbrac).Trim
                ' Everything after '[' with every ']' removed is taken as the address, so any text
                ' after the closing bracket stays part of it.
                addr = address.Substring(lbrac + 1).Replace("]", "").Trim
                If Not htIncludedAddresses.ContainsKey(addr.ToLower) Then
                    addressCollection.Push(New System.Net.Mail.MailAddress(addr, name))
                    htIncludedAddresses.Add(addr.ToLower, True)
                End If
            Else
                addr = address.Trim
                If addr.Length > 0 Then
                    If Not htIncludedAddresses.ContainsKey(addr.ToLower) Then
                        ' The MailAddress constructor throws FormatException on a malformed
                        ' address; btnSend_Click reports it.
                        addressCollection.Push(New System.Net.Mail.MailAddress(addr))
                    End If
                End If
                ' The key is recorded even for an empty entry, but the length check above means a
                ' blank is never pushed, so trailing or doubled semicolons do no harm.
                If Not htIncludedAddresses.ContainsKey(addr.ToLower) Then
                    htIncludedAddresses.Add(addr.ToLower, True)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a file name from the address, turning @ into a dot and adding .em. If that file
    ''' exists it counts up from 1: name N in folder F tries F\N.em, then F\N.1.em, then F\N.2.em,
    ''' and returns the first that is not on disk. Nothing is created here; the name is taken only
    ''' when em.Create writes the file.
    ''' </summary>
    Private Function getExportFilename(ByVal folder As String, ByVal name As String) As String
        If Not folder.EndsWith("\") Then
            folder &= "\"
        End If
        name = name.Replace("@", ".")
        Dim fn As String = folder & name & ".em"
        If System.IO.File.Exists(fn) Then
            Dim cnt As Integer = 1
            Do
                fn = folder & name & "." & cnt.ToString & ".em"
                If Not System.IO.File.Exists(fn) Then
                    Return fn
                End If
                cnt += 1
            Loop
        End If
        Return fn
    End Function

    ''' <summary>
    ''' Encrypts the current form contents for one recipient and delivers them. The recipient's
    ''' public key, if gdictPublicKeys has one, and the trimmed pass phrase go to
    ''' encrypteMailFile.Create with all header fields and the RTF body, then every listed
    ''' attachment is added. In non-sending mode the file is left on the desktop; otherwise it is
    ''' attached to an SMTP message addressed only to this recipient.
    ''' </summary>
    Private Sub Mail2Address(ByVal EmailTo As System.Net.Mail.MailAddress, ByVal addressType As String, ByVal fromEmail As String, ByVal fromName As String, ByVal smtpServer As String, ByVal smtpPort As Integer, ByVal smtpUsername As String, ByVal smtpPassword As String, ByVal bUseSSL As Boolean)
        Dim sSubject As String = txtSubject.Text.Trim
        Dim sInstructions As String = txtInstructions.Text.Trim
        ' Only an exact lowercase y selects desktop export; any other value sends by SMTP.
        If gSettings.setting("NonSendingMode") = "y" Then
            Dim em As New encrypteMailFile
            Dim keyRecord As String = ""
            Dim recipientId As Integer = 0
            Dim recipientKey As String = ""
            Dim desktopFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            ' Each recipient gets a file name derived from its own address, so exports for several
            ' recipients do not overwrite each other.
            Dim eMessageFileName As String = getExportFilename(desktopFolder, EmailTo.Address)
            Dim passphrase As String = txtPassPhrase.Text.Trim
            ' The full To, Cc and Bcc box texts are stored in the file for every recipient, not
            ' just this one address.
            Dim strTo As String = txtTo.Text
            ' A key record is tab-separated, and field 2 is the public key. A malformed record
            ' leaves recipientKey empty, because the failure is swallowed.
            If gdictPublicKeys.ContainsKey(EmailTo.Address) Then
                keyRecord = gdictPublicKeys.Item(EmailTo.Address)
                Dim arr() As String = Split(keyRecord, vbTab)
                Try
                    recipientId = CInt(arr(0))
                    recipientKey = arr(2)
                Catch ex As Exception

                End Try
            End If
            ' The plain-text cover message is empty here because no email is composed; the user
            ' writes their own when attaching the file.
            em.Create(eMessageFileName, gSenderId, passphrase, recipientKey, strTo, fromEmail, txtCC.Text, txtBcc.Text, sSubject, sInstructions, "", txtMessage.Rtf, 0)
            For Each att As emAttachment In lstAttachments.Items
                em.Attach(att.Filename)
            Next
            em.Close()
            ' MsgBox is modal, so the file exists only while this box is open; the user must
            ' attach it before closing the box, because it is deleted right after.
            MsgBox("Your message has been encrypted and is now saved on your desktop in a temporary file named '" & eMessageFileName & "'.  You must attach this file to an email to '" & EmailTo.Address & "' using your webmail account.   Remember to include the pass phrase hint in the subject line or body of the message.  Once attached, your encrypted message will be removed from your desktop.", MsgBoxStyle.Information)
            Try
                System.IO.File.Delete(eMessageFileName)
            Catch ex As Exception

            End Try
        Else
            Dim FileName As String
            Dim AttachmentDir As String
            AttachmentDir = System.IO.Path.GetTempPath
            If Not AttachmentDir.EndsWith("\") Then
                AttachmentDir &= "\"
            End If
            ' The name is eMsg plus a 4-digit year, 3-digit day of year, 2-digit hour, minute and
            ' second, and 2-digit gnCnt; day 5 is written 005 and counter 3 is written 03. gnCnt
            ' is incremented so files made in the same second differ, and past 99 it simply grows
            ' to three digits.
            FileName = AttachmentDir & "eMsg" & Now.Year.ToString("0000") & Now.DayOfYear.ToString("000") & Now.Hour.ToString("00") & Now.Minute.ToString("00") & Now.Second.ToString("00") & gnCnt.ToString("00") & ".em"
            gnCnt += 1

            Dim strTo As String = txtTo.Text

            Dim mmsg As New System.Net.Mail.MailMessage
            Dim passphrase As String = txtPassPhrase.Text.Trim
            ' gscEmailAddresses feeds the type-ahead cache that btnSend_Click saves; only SMTP
            ' sends add to it.
            If gscEmailAddresses.Contains(EmailTo.Address) = False Then
                gscEmailAddresses.Add(EmailTo.Address)
            End If
            With mmsg
                .From = New System.Net.Mail.MailAddress(fromEmail, fromName)
                .Subject = sSubject
                ' Each message carries exactly one recipient, in the header that matches
                ' addressType, so Bcc recipients never see each other and each recipient gets its
                ' own encrypted copy.
                Select Case addressType
                    Case "to"
                        .To.Add(EmailTo)
                    Case "cc"
                        .CC.Add(EmailTo)
                    Case "bcc"
                        .Bcc.Add(EmailTo)
                    Case Else
                        Stop
                End Select
                ' sMessage becomes the cleartext body of the email and is also stored inside the
                ' encrypted file; sender instructions, when present, are appended on a new line
                ' after an indent.
                Dim sMessage As String = "This is an encrypted email.  To decrypt this message you must have encrypted::Mail installed and know the passphrase the sender encrypted this message with.  encrypted::Mail is available for free from http://www.ObvoRo.com/encryptedmailwelcome.asp   Once you have it installed you can double click the attachment to open it with encrypted::Mail." & vbCrLf
                If sInstructions.Length > 0 Then
                    sMessage &= vbCrLf & "Instructions from the sender follow:" & vbCrLf & "     " & sInstructions
                End If
                Dim em As New encrypteMailFile
                Dim keyRecord As String = ""
                Dim recipientId As Integer = 0
                Dim recipientKey As String = ""
                If gdictPublicKeys.ContainsKey(EmailTo.Address) Then
                    keyRecord = gdictPublicKeys.Item(EmailTo.Address)
                    Dim arr() As String = Split(keyRecord, vbTab)
                    Try
                        recipientId = CInt(arr(0))
                        recipientKey = arr(2)
                    Catch ex As Exception

                    End Try
                End If
                em.Create(FileName, gSenderId, passphrase, recipientKey, strTo, fromEmail, txtCC.Text, txtBcc.Text, sSubject, sInstructions, sMessage, txtMessage.Rtf, 0)
                For Each att As emAttachment In lstAttachments.Items
                    em.Attach(att.Filename)
                Next
                em.Close()
                ' The encrypted file is attached under its temp name, so the recipient receives a
                ' file named eMsg followed by the digits built above.
                Dim eAtt As New System.Net.Mail.Attachment(FileName)
                .Attachments.Add(eAtt)
                .Body = sMessage
            End With

            Dim smtp As System.Net.Mail.SmtpClient
            ' Credentials are set only when a user name is configured; otherwise SmtpClient keeps
            ' its default credential behaviour.
            smtp = New System.Net.Mail.SmtpClient(smtpServer, smtpPort)
            If smtpUsername.Length > 0 Then
                ' You really shouldn't do this - I just did it for the sake of quick & dirty.
                smtp.UseDefaultCredentials = False
                smtp.Credentials = New System.Net.NetworkCredential(smtpUsername, smtpPassword)
            End If
            If bUseSSL Then
                smtp.EnableSsl = True
            End If
            Try
                tsStatus.Text = "Sending email..."
                Me.Refresh()
                Cursor = Windows.Forms.Cursors.WaitCursor
                ' Timeout is in milliseconds: 700000 ms is 700 seconds, about 11.7 minutes.
                smtp.Timeout = 700000
                smtp.Send(mmsg)
                ' The sent message lets go of the attached file, so it can be deleted.
                mmsg.Dispose()
                Try
                    System.IO.File.Delete(FileName)
                Catch ex As Exception

                End Try
            Catch smtpfe As System.Net.Mail.SmtpFailedRecipientException
                ' SmtpFailedRecipientException derives from SmtpException, so it has to be caught
                ' first or the more general handler would take it.
                MsgBox("Unable to send email to all of the recipients.  Please check the address and your SMTP settings and try again:" & vbCrLf & smtpfe.Message, MsgBoxStyle.Exclamation)
            Catch smtpe As System.Net.Mail.SmtpException
                MsgBox("An error occurred sending email.  Please check your SMTP settings and try again:" & vbCrLf & smtpe.Message, MsgBoxStyle.Exclamation)
            Catch ex As Exception
                MsgBox("A general error occurred while sending email:" & ex.Message, MsgBoxStyle.Critical)
            Finally
                ' The status text is cleared whether or not the send succeeded; the wait cursor
                ' set above is left for btnSend_Click to reset.
                tsStatus.Text = ""
            End Try
        End If
    End Sub

    Private Sub ParseAddresses(ByVal addressCollection As System.Net.Mail.MailAddressCollection, ByVal addresses As String)
        Dim address As String
        Dim strAddresses() As String
        Dim name As String = ""
        Dim addr As String = ""
        Dim lbrac As Integer
        strAddresses = Split(addresses, ";")
        Dim htIncludedAddresses As New Dictionary(Of String, Boolean)
        For Each address In strAddresses
            name = ""
            addr = ""
            lbrac = address.IndexOf("[")
            If lbrac > 0 Then
                name = address.Substring(0, lbrac).Trim
                addr = address.Substring(lbrac + 1).Replace("]", "").Trim
                If Not htIncludedAddresses.ContainsKey(name.ToLower) Then
                    addressCollection.Add(New System.Net.Mail.MailAddress(addr, name))
                End If
            Else
                addr = address.Trim
                If addr.Length > 0 Then
                    If Not htIncludedAddresses.ContainsKey(addr.ToLower) Then
                        addressCollection.Add(New System.Net.Mail.MailAddress(addr))
                    End If
                End If
                If Not htIncludedAddresses.ContainsKey(addr.ToLower) Then
                    htIncludedAddresses.Add(addr.ToLower, True)
                End If
            End If
        Next
    End Sub

    ' Renders this window's controls so they fit properly and are available based upon editing mode.
    Private Sub LayoutControls()
        ' Val reads the leading number of AdvertisingFlag, so blank or non-numeric text gives 0
        ' and disables ads, and any non-zero value enables them. The overload gets editability as
        ' the inverse of bOpenMode and its third flag as the inverse of mbNewMode.
        Dim bAdsEnabled As Boolean = (CInt(Val(gSettings.setting("AdvertisingFlag"))) <> 0)
        LayoutControls(Not bOpenMode, bAdsEnabled, Not mbNewMode)
    End Sub

    Private Sub CCFieldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCFieldToolStripMenuItem.Click
        ' The layout is recomputed from the form's current state after each of these field menu
        ' clicks.
        LayoutControls()
    End Sub

    Private Sub BccFieldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BccFieldToolStripMenuItem.Click
        LayoutControls()
    End Sub

    Private Sub InstructionsFieldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstructionsFieldToolStripMenuItem.Click
        LayoutControls()
    End Sub

    ' Displays a file open dialog, letting the user add an attachment to the current message.  Adds the
    ' selected attachment to the attachments listbox.
    Private Sub btnAddAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAttachment.Click
        ' Attachments cannot be added or removed while an opened message is shown, which bOpenMode
        ' marks.
        If bOpenMode Then
            Exit Sub
        End If
        If fdlgAddAttachment.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FileName As String = fdlgAddAttachment.FileName
            ' The list holds emAttachment objects that wrap the full path; Mail2Address later
            ' passes each one to em.Attach.
            lstAttachments.Items.Add(New emAttachment(FileName))
        End If
    End Sub

    Private Sub btnRemoveAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAttachment.Click
        ' Same read-only guard as adding.
        If bOpenMode Then
            Exit Sub
        End If
        If lstAttachments.SelectedIndex < 0 Then
            MsgBox("You must select some attachments before removing them.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Removing the item at SelectedIndex shifts the selection, so the loop runs until nothing
        ' is selected and clears a multi-selection one item at a time.
        Do While lstAttachments.SelectedIndex >= 0
            lstAttachments.Items.Remove(lstAttachments.Items(lstAttachments.SelectedIndex))
        Loop
    End Sub

    Private Sub btnSaveAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAttachment.Click
        Cursor = Windows.Forms.Cursors.WaitCursor
        ' With more than one item selected, the loop walks all of lstAttachments.Items, so every
        ' listed attachment is extracted into the chosen folder under its stored name.
        If lstAttachments.SelectedItems.Count > 1 Then ' Save lots of attachments at once.
            Dim FolderPath As String = Nothing
            If folderDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                FolderPath = folderDlg.SelectedPath
                For Each att As emAttachment In lstAttachments.Items
                    ' Stored names come from the message file, so each target is checked with
                    ' GetPathInFolder, and a name that would land outside the folder is skipped.
                    Dim fileName As String = GetPathInFolder(FolderPath, att.Filename)
                    If fileName Is Nothing Then
                        Continue For
                    End If
                    ' Extraction decrypts with msPassphrase, which the form clears when it closes.
                    currentEm.ExtractAttachment(att.Filename, fileName, msPassphrase)
                Next
            End If
        ElseIf lstAttachments.SelectedItems.Count = 1 Then
            Dim att As emAttachment = CType(lstAttachments.SelectedItem, emAttachment)
            sFileDlg.FileName = att.Filename
            If sFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim fileName As String = sFileDlg.FileName
                currentEm.ExtractAttachment(att.Filename, fileName, msPassphrase)
            End If
        Else
            ' The cursor is reset before the message box so it does not stay busy while the box
            ' waits; the reset after the branches repeats it.
            Cursor = Windows.Forms.Cursors.Default
            MsgBox("You must select some attachments to save.", MsgBoxStyle.Exclamation)
        End If
        Cursor = Windows.Forms.Cursors.Default
    End Sub

    ' Returns the full path of name within folder, or Nothing if it would lie outside that folder.
    Private Function GetPathInFolder(ByVal folder As String, ByVal name As String) As String
        ' GetPathInFolder normalises both paths with GetFullPath so '..' segments are resolved
        ' before they are compared. Folder C:\out with name a.txt gives C:\out\a.txt, which is
        ' returned; name ..\a.txt resolves to C:\a.txt, which lacks the C:\out\ prefix, so Nothing
        ' is returned. A rooted name replaces the folder in Combine and is checked the same way.
        Dim baseFull As String = System.IO.Path.GetFullPath(folder)
        Dim sep As String = System.IO.Path.DirectorySeparatorChar.ToString
        ' The trailing separator stops a sibling folder such as C:\outer from matching the prefix
        ' C:\out.
        If Not baseFull.EndsWith(sep) Then
            baseFull &= sep
        End If
        Dim full As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, name))
        ' The length test rejects a name that resolves to the folder itself, such as an empty name
        ' or '.', and the prefix match ignores case.
        If full.Length > baseFull.Length AndAlso full.StartsWith(baseFull, System.StringComparison.OrdinalIgnoreCase) Then
            Return full
        End If
        Return Nothing
    End Function

    Private Sub pictAd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Process.Start with a URL hands it to the shell's default handler.
        System.Diagnostics.Process.Start(msAdUrl)
    End Sub

    Private Sub AboutEncryptedMailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutEncryptedMailToolStripMenuItem.Click
        Dim frm As New frmAbout
        frm.Show()
    End Sub

    Private Sub VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitTheDorteFenWebsiteToCheckForUpdatesToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.ObvoRo.com/")
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        FileNew()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub ExportPrivateKeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportPrivateKeysToolStripMenuItem.Click
        Dim epk As New frmExportPrivateKey
        epk.Show()
    End Sub

    Private Sub mnuInsertPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertPicture.Click
        InsertPicture()
    End Sub

    Private Sub tsInsertPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInsertPicture.Click
        InsertPicture()
    End Sub

    Private Sub InsertPicture()
        If dlgInsertPicture.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim fn As String = dlgInsertPicture.FileName
            Dim ext As String = System.IO.Path.GetExtension(fn).Replace(".", "").Trim.ToLower
            ' The extension is lowercased with its dot removed, so photo.JPG matches jpg; anything
            ' not in the list is rejected before Bitmap tries to load the file.
            If ext = "jpg" Or ext = "jpeg" Or ext = "bmp" Or ext = "gif" Or ext = "png" Or ext = "tif" Or ext = "tiff" Then
                ' The Bitmap is loaded from the chosen file and handed to
                ' InsertPictureInRichTextBox, which puts it into the message body.
                Dim picture As Image = New Bitmap(fn)
                InsertPictureInRichTextBox(txtMessage, picture)
            Else
                MsgBox("Unsupported image format.", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        Dim hb As New frmHelpBrowser
        hb.Show()
    End Sub

    Private Sub txtPassPhrase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassPhrase.TextChanged

    End Sub

    Private Sub tsURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsURL.Click
        System.Diagnostics.Process.Start("http://www.obvoro.com/default.asp?ep=2")
    End Sub

    Private Sub lstAttachments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAttachments.SelectedIndexChanged

    End Sub

    Private Sub tsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsForward.Click
        ' Forwarding builds a new compose form and puts a header block with the original From,
        ' Sent, To and Subject above a copy of the RTF body. Attachments are copied by extracting
        ' them, so this form can close afterwards.
        Dim newMailMessage As New frmMailMessage
        newMailMessage.NewMessage()
        newMailMessage.txtSubject.Text = "fwd: " & Me.txtSubject.Text
        Dim prefixMessage As String = ControlChars.CrLf & ControlChars.CrLf & "----------------------------------" & ControlChars.CrLf
        prefixMessage &= "From: " & Me.txtFrom.Text & ControlChars.CrLf
        prefixMessage &= "Sent: " & Me.currentEm.Sent & ControlChars.CrLf
        prefixMessage &= "To:  " & Me.txtTo.Text & ControlChars.CrLf
        prefixMessage &= "Subject: " & Me.txtSubject.Text & ControlChars.CrLf & ControlChars.CrLf
        newMailMessage.txtMessage.Rtf = Me.txtMessage.Rtf
        ' Collapsing the selection at 0 and then setting SelectedText inserts the header above the
        ' original body without replacing any of it; the caret then goes back to the start.
        newMailMessage.txtMessage.SelectionStart = 0
        newMailMessage.txtMessage.SelectionLength = 0
        newMailMessage.txtMessage.SelectedText = prefixMessage
        newMailMessage.txtMessage.SelectionStart = 0
        newMailMessage.txtMessage.Focus()
        newMailMessage.Show()
        ' Each forward gets its own subfolder, named from day of year, year and gnCnt, so files
        ' extracted by separate forwards stay apart; gnCnt is the same counter used for SMTP temp
        ' names.
        Dim tmpFolder As String = msTempFolder & Now.DayOfYear.ToString("000") & Now.Year & gnCnt & "\"
        gnCnt += 1
        System.IO.Directory.CreateDirectory(tmpFolder)
        For Each att As emAttachment In lstAttachments.Items
            Dim fn As String = att.Filename
            ' Files are extracted only to paths GetPathInFolder allows, and each extracted path
            ' becomes an attachment on the forwarded message, to be encrypted again when it is
            ' sent.
            Dim tmpFn As String = GetPathInFolder(tmpFolder, fn)
            If tmpFn Is Nothing Then
                Continue For
            End If
            currentEm.ExtractAttachment(fn, tmpFn, msPassphrase)
            newMailMessage.lstAttachments.Items.Add(New emAttachment(tmpFn))
        Next
        Me.Close()
    End Sub

    Private Sub tsReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsReply.Click
        Dim newMailMessage As New frmMailMessage
        newMailMessage.NewMessage()
        ' A reply addresses the original sender and copies the body under the same header block as
        ' a forward, but carries no attachments.
        newMailMessage.txtTo.Text = Me.txtFrom.Text
        newMailMessage.txtSubject.Text = "re: " & Me.txtSubject.Text
        newMailMessage.txtMessage.Rtf = ""
        Dim prefixMessage As String = ControlChars.CrLf & ControlChars.CrLf & "----------------------------------" & ControlChars.CrLf
        prefixMessage &= "From: " & Me.txtFrom.Text & ControlChars.CrLf
        prefixMessage &= "Sent: " & Me.currentEm.Sent & ControlChars.CrLf
        prefixMessage &= "To:  " & Me.txtTo.Text & ControlChars.CrLf
        prefixMessage &= "Subject: " & Me.txtSubject.Text & ControlChars.CrLf & ControlChars.CrLf
        newMailMessage.txtMessage.Rtf = Me.txtMessage.Rtf
        newMailMessage.txtMessage.SelectionStart = 0
        newMailMessage.txtMessage.SelectionLength = 0
        newMailMessage.txtMessage.SelectedText = prefixMessage
        newMailMessage.txtMessage.SelectionStart = 0
        newMailMessage.txtMessage.Focus()
        newMailMessage.Show()
        Me.Close()
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        ' Undo goes to whichever text box has focus; with focus anywhere else nothing happens.
        If Me.ActiveControl Is Me.txtMessage Then
            Me.txtMessage.Undo()
        ElseIf Me.ActiveControl Is Me.txtTo Then
            Me.txtTo.Undo()
        ElseIf Me.ActiveControl Is Me.txtFrom Then
            Me.txtFrom.Undo()
        ElseIf Me.ActiveControl Is Me.txtCC Then
            Me.txtCC.Undo()
        ElseIf Me.ActiveControl Is Me.txtBcc Then
            Me.txtBcc.Undo()
        ElseIf Me.ActiveControl Is Me.txtPassPhrase Then
            Me.txtPassPhrase.Undo()
        ElseIf Me.ActiveControl Is Me.txtSubject Then
            Me.txtSubject.Undo()
        ElseIf Me.ActiveControl Is Me.txtInstructions Then
            Me.txtInstructions.Undo()
        End If
    End Sub

    Private Sub frmMailMessage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmMailMessage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The window size is stored in gSettings and written out by UpdateSettings on every close,
        ' including the close after sending; msPassphrase, used for attachment extraction, is then
        ' cleared.
        gSettings.setting("Height") = Me.Size.Height.ToString
        gSettings.setting("Width") = Me.Size.Width.ToString
        gSettings.UpdateSettings()
        msPassphrase = ""
    End Sub

End Class
