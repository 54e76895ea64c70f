''' <summary>
''' Exercises a message window's own commands: saving attachments, reply and forward, text
''' formatting, the New command, copy and paste with formatting, and adding, dropping and removing
''' attachments. The tests on received messages share ReceivedWithAttachments, which sends a
''' two-attachment message from Alice to Bob and opens it in Bob's profile. The compose tests start
''' from Configure and Compose, and file and folder dialogs are answered through CommonDialog
''' entries in a Dialogs queue.
''' </summary>
Public Class MessageWindowTests

    ' A message from Alice to Bob with two attachments, opened in Bob's profile.
    Private Shared Function ReceivedWithAttachments() As frmMailMessage
        ' Each call makes a new Bob, new temp files and a new send, so every caller gets its own
        ' fresh message.
        Dim em As String = AliceToBob(NewAddress("bob"), "Two files", "See attached",
                                      Sub(frm)
                                          frm.lstAttachments.Items.Add(New emAttachment(TempFile("one.txt", "first file")))
                                          frm.lstAttachments.Items.Add(New emAttachment(TempFile("two.txt", "second file")))
                                      End Sub)
        ' Bob's key was made with no pass phrase, so an empty phrase opens the file.
        Return Open(em, "")
    End Function

    <Fact>
    Sub SaveWritesTheSelectedAttachmentOrAllToAFolder()
        Ui.Run(Sub()
                   Dim opened As frmMailMessage = ReceivedWithAttachments()
                   ' TempFile makes a unique folder, and the save target is placed in that folder
                   ' beside the x file.
                   Dim one As String = Path.Combine(Path.GetDirectoryName(TempFile("x", "")), "saved one.txt")
                   opened.lstAttachments.SelectedIndex = 0
                   ' With one item selected, the save goes through a file dialog answered with the
                   ' target path.
                   Dim d As New Dialogs(CommonDialog(one))
                   opened.btnSaveAttachment.PerformClick()
                   d.Done()
                   Assert.Equal("first file", File.ReadAllText(one))

                   Dim folder As String = Path.GetDirectoryName(TempFile("x", ""))
                   ' With both items selected, the save uses the folder dialog instead. Its path
                   ' is set on folderDlg before the click, and each attachment keeps its own name.
                   opened.lstAttachments.SetSelected(0, True)
                   opened.lstAttachments.SetSelected(1, True)
                   opened.folderDlg.SelectedPath = folder
                   d = New Dialogs(CommonDialog())
                   opened.btnSaveAttachment.PerformClick()
                   d.Done()
                   Assert.Equal("first file", File.ReadAllText(Path.Combine(folder, "one.txt")))
                   Assert.Equal("second file", File.ReadAllText(Path.Combine(folder, "two.txt")))
               End Sub)
    End Sub

    <Fact>
    Sub ReplyAnswersTheSenderAndForwardCarriesTheAttachments()
        Ui.Run(Sub()
                   Dim opened As frmMailMessage = ReceivedWithAttachments()
                   Dim alice As String = opened.txtFrom.Text
                   ' Reply addresses the original sender, prefixes 're: ', carries the text and
                   ' drops the attachments.
                   opened.tsReply.PerformClick()
                   ' Single() holds only if the received window is no longer open once the reply
                   ' window is.
                   Dim reply As frmMailMessage = Application.OpenForms.OfType(Of frmMailMessage)().Single()
                   Assert.Equal(alice, reply.txtTo.Text)
                   Assert.Equal("re: Two files", reply.txtSubject.Text)
                   Assert.Contains("See attached", reply.txtMessage.Text)
                   Assert.Equal(0, reply.lstAttachments.Items.Count)
                   reply.Close()

                   ' A fresh received message is needed for Forward because the first one is no
                   ' longer open.
                   opened = ReceivedWithAttachments()
                   opened.tsForward.PerformClick()
                   Dim forward As frmMailMessage = Application.OpenForms.OfType(Of frmMailMessage)().Single()
                   Assert.Equal("fwd: Two files", forward.txtSubject.Text)
                   ' The forwarded attachments are files whose contents match the originals, in
                   ' order.
                   Dim carried = forward.lstAttachments.Items.Cast(Of emAttachment)().Select(Function(a) File.ReadAllText(a.Filename))
                   Assert.Equal({"first file", "second file"}, carried)
               End Sub)
    End Sub

    <Fact>
    Sub EditingFormatsTheTextAndNewAsksBeforeClearing()
        Ui.Run(Sub()
                   Configure("alice's phrase", NewAddress("alice"))
                   ' 'No' should leave the hide-phrase menu item unchecked in a new window.
                   gSettings.setting("HidePassPhrase") = "No"
                   Dim frm As frmMailMessage = Compose("bob@example.com", "Edit", "Some text")
                   Assert.False(frm.HidePassPhraseToolStripMenuItem.Checked)
                   frm.txtMessage.SelectAll()
                   frm.tsBold.PerformClick()
                   Assert.True(frm.txtMessage.SelectionFont.Bold)
                   frm.tsCenterJustify.PerformClick()
                   Assert.Equal(HorizontalAlignment.Center, frm.txtMessage.SelectionAlignment)
                   frm.tsBackColor.PerformClick()
                   ' The back-color button applies yellow to the selection.
                   Assert.Equal(Drawing.Color.Yellow, frm.txtMessage.SelectionBackColor)

                   ' View shows the Cc field; New asks first and keeps the text on No.
                   Assert.False(frm.txtCC.Visible)
                   frm.CCFieldToolStripMenuItem.PerformClick()
                   Assert.True(frm.txtCC.Visible)
                   ' The first New is answered No and keeps the To text. The second is answered
                   ' Yes and clears To and the message.
                   Dim d As New Dialogs(Message(DialogResult.No), Message(DialogResult.Yes))
                   frm.btnNew.PerformClick()
                   Assert.Equal("bob@example.com", frm.txtTo.Text)
                   frm.btnNew.PerformClick()
                   d.Done()
                   Assert.Equal("", frm.txtTo.Text)
                   Assert.Equal("", frm.txtMessage.Text)
               End Sub)
    End Sub

    <Fact>
    Sub CopiedTextPastesWithItsFormatting()
        Ui.Run(Sub()
                   Configure("alice's phrase", NewAddress("alice"))
                   Dim frm As frmMailMessage = Compose("", "Copy", "bold words")
                   ' ActiveControl is set so the menu's Copy and Paste have the message box as
                   ' their target.
                   frm.ActiveControl = frm.txtMessage
                   frm.txtMessage.SelectAll()
                   frm.tsBold.PerformClick()
                   frm.mnuCopy.PerformClick()
                   Dim other As frmMailMessage = Compose("", "Paste", "")
                   other.ActiveControl = other.txtMessage
                   other.mnuPaste.PerformClick()
                   ' The \b control word in the pasted RTF shows that the bold survived the copy.
                   Assert.Contains("\b bold words", other.txtMessage.Rtf)
               End Sub)
    End Sub

    <Fact>
    Sub AttachmentsAreAddedRemovedAndDropped()
        Ui.Run(Sub()
                   Configure("alice's phrase", NewAddress("alice"))
                   Dim frm As frmMailMessage = Compose("bob@example.com", "Files", "text")
                   Dim added As String = TempFile("added.txt", "added")
                   ' The file dialog is answered with the temp path, which becomes the first
                   ' attachment.
                   Dim d As New Dialogs(CommonDialog(added))
                   frm.btnAddAttachment.PerformClick()
                   d.Done()
                   Assert.Equal(added, CType(frm.lstAttachments.Items(0), emAttachment).Filename)

                   Dim dropped As String = TempFile("dropped.txt", "dropped")
                   Dim data As New DataObject(DataFormats.FileDrop, New String() {dropped})
                   ' OnDragDrop is protected, so reflection raises a drop of one file on the form
                   ' itself with Copy allowed and chosen.
                   Dim onDragDrop As Reflection.MethodInfo = GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   onDragDrop.Invoke(frm, {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                   Assert.Equal(dropped, CType(frm.lstAttachments.Items(1), emAttachment).Filename)

                   ' Removing the first item leaves only the dropped file, whose list text is its
                   ' file name.
                   frm.lstAttachments.SelectedIndex = 0
                   frm.btnRemoveAttachment.PerformClick()
                   Assert.Equal({"dropped.txt"}, frm.lstAttachments.Items.Cast(Of Object)().Select(Function(a) a.ToString()))
               End Sub)
    End Sub

End Class
