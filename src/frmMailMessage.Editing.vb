' Implements the editing behaviour of the mail message form: rich-text formatting from the
' toolbar, clipboard commands routed to the focused field, file drag-and-drop into the attachment
' list, stacking of the header rows, and opening an encrypted message file for read-only viewing.
' OpenEmail sets bOpenMode only after a file decrypts, and the drag handlers and attachment
' double-click check that flag to switch between compose and view behaviour. The font toolbar
' shares mFont and the one-shot mbProcessTextChange flag: drop-down closes arm the flag,
' TextChanged consumes it, and uiNewFont rebuilds mFont from the toolbar state. Layout works
' through shared cursors (nTxtTop, nBtnTop, nLblTop, numRows) that LayoutControls resets, LayField
' advances row by row, and the attachment row and message body then use.
Imports System.IO

Partial Public Class frmMailMessage
    Inherits System.Windows.Forms.Form

    Private Sub txtMessage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.GotFocus
    End Sub

    Private Sub txtMessage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles txtMessage.LinkClicked
        Dim sLink As String
        sLink = e.LinkText

        Dim target As Uri = Nothing
        If Not Uri.TryCreate(sLink, UriKind.Absolute, target) Then
            Uri.TryCreate("http://" & sLink, UriKind.Absolute, target)
        End If

        ' Only http, https, ftp and mailto targets go to the shell, so a link with any other
        ' scheme, file included, does nothing when clicked.
        If target IsNot Nothing AndAlso _
            (target.Scheme = Uri.UriSchemeHttp _
             OrElse target.Scheme = Uri.UriSchemeHttps _
             OrElse target.Scheme = Uri.UriSchemeFtp _
             OrElse target.Scheme = Uri.UriSchemeMailto) Then
            Process.Start(target.AbsoluteUri)
        End If

    End Sub
    Private Sub txtMessage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.LostFocus
    End Sub
    ''' <summary>
    ''' Copies the caret's formatting into the toolbar. SelectionFont is Nothing when the selection
    ''' spans several fonts, and then every toolbar button keeps its previous state, bullet
    ''' included. The TextChanged events these assignments raise only apply a font when a drop-down
    ''' close has left mbProcessTextChange armed.
    ''' </summary>
    Private Sub txtMessage_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMessage.SelectionChanged

        Dim fntNew As Font = txtMessage.SelectionFont
        If Not fntNew Is Nothing Then
            tsBold.Checked = fntNew.Bold
            tsItalic.Checked = fntNew.Italic
            tsUnderline.Checked = fntNew.Underline

            cboFont.Text = fntNew.Name
            cboFontSize.Text = fntNew.Size.ToString
            tsBullet.Checked = txtMessage.SelectionBullet

        End If
    End Sub
    Private Sub tsURL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsURL.DoubleClick
    End Sub
    Private Sub tsURL_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsURL.MouseEnter
        ' Each hover builds a new bold font from the current one, and MouseLeave builds a regular
        ' one, which gives the link a hover highlight.
        tsURL.Font = New Font(tsURL.Font, FontStyle.Bold)
    End Sub
    Private Sub tsURL_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsURL.MouseLeave
        tsURL.Font = New Font(tsURL.Font, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Clears both the plain text and the RTF of the body and resets its colours, so the next
    ''' message does not inherit the previous formatting. The header fields and the pass phrase are
    ''' cleared as well.
    ''' </summary>
    Private Sub FileNew()
        txtMessage.Text = ""
        txtMessage.Rtf = ""
        txtMessage.BackColor = Color.White
        txtMessage.ForeColor = Color.Black
        txtTo.Text = ""
        txtBcc.Text = ""
        txtCC.Text = ""
        txtInstructions.Text = ""
        txtSubject.Text = ""
        txtPassPhrase.Text = ""

    End Sub
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' The prompt appears only when To, Bcc, CC or the body has non-blank text; the subject,
        ' instructions or pass phrase alone never trigger it. A Bcc pre-filled by the SelfCopy
        ' setting in Load does count here.
        If txtTo.Text.Trim.Length > 0 _
            OrElse txtBcc.Text.Trim.Length > 0 _
            OrElse txtCC.Text.Trim.Length > 0 _
            OrElse txtMessage.Text.Trim.Length > 0 _
            Then
            ' Any answer other than Yes leaves the message untouched.
            If MsgBox("Do you wish to disregard the contents of this message?", MsgBoxStyle.Question Or _
                      MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        FileNew()

    End Sub

    Private Sub txtPassPhrase_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassPhrase.GotFocus
        ' Selecting the whole pass phrase on focus means the next keystroke replaces it instead of
        ' appending to it.
        txtPassPhrase.SelectionStart = 0
        txtPassPhrase.SelectionLength = txtPassPhrase.Text.Length
    End Sub

    Private Sub lstAttachments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAttachments.DoubleClick

        ' Attachments are launched through the shell only while composing, where each entry's
        ' Filename is a local path that was dropped or added. An opened message's entries come
        ' from stored attachment names and are not launched here.
        If Not bOpenMode Then
            If lstAttachments.SelectedIndex >= 0 Then
                Dim EmA As emAttachment
                ' Every item added to lstAttachments in this code is an emAttachment, so the cast
                ' matches these entries.
                EmA = CType(lstAttachments.SelectedItem, emAttachment)
                If Not EmA Is Nothing Then
                    Process.Start(EmA.Filename)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared DragOver handler for the form and every header field. In view mode it refuses every
    ''' drop. In compose mode it offers Copy only for file drops and leaves e.Effect untouched for
    ''' any other data.
    ''' </summary>
    Private Sub unifiedDragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles _
    Me.DragOver, _
        txtTo.DragOver, btnTo.DragOver, _
        txtCC.DragOver, btnCC.DragOver, _
        txtBcc.DragOver, btnBcc.DragOver, _
        txtPassPhrase.DragOver, txtSubject.DragOver, _
        lblPassPhrase.DragOver, lblSubject.DragOver, _
        lblInstructions.DragOver, txtInstructions.DragOver, _
        lblAttachments.DragOver, lstAttachments.DragOver

        If bOpenMode Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Every dropped path becomes a new attachment entry in drop order. For example, dropping three
    ''' files adds three entries, and dropping the same file twice lists it twice. The form's own
    ''' DragDrop reaches this code through frmMailMessage_DragDrop.
    ''' </summary>
    Private Sub unifiedDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles _
        btnTo.DragDrop, txtTo.DragDrop, _
        btnCC.DragDrop, txtCC.DragDrop, _
        btnBcc.DragDrop, txtBcc.DragDrop, _
        txtPassPhrase.DragDrop, txtSubject.DragDrop, _
        lblPassPhrase.DragDrop, lblSubject.DragDrop, _
        lblInstructions.DragDrop, txtInstructions.DragDrop, _
        lblAttachments.DragDrop, lstAttachments.DragDrop

        If bOpenMode Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
            Dim S() As String
            Dim i As Integer
            ' "FileDrop" is the same format name as DataFormats.FileDrop, and the data is an array
            ' of the dropped paths.
            S = CType(e.Data.GetData("FileDrop", False), String())
            For i = 0 To S.Length - 1
                lstAttachments.Items.Add(New emAttachment(S(i)))
            Next
        End If
    End Sub

    Private Sub frmMailMessage_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles Me.DragDrop
        ' Forwarding here lets a drop on a bare part of the form behave like a drop on any field.
        unifiedDragDrop(sender, e)
    End Sub

    Private Sub frmMailMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bIsArialFound As Boolean = False
        txtBcc.AutoCompleteCustomSource = Globals.gscEmailAddresses
        ' The sender's own address is added with a trailing ";" so that GetContacts can append
        ' right after it. For example, "me@x;" plus contact b gives "me@x;b".
        If gSettings.setting("SelfCopy") = "Y" Then
            txtBcc.Text = gSettings.setting("EmailAddress") & ";"
        End If

        txtCC.AutoCompleteCustomSource = Globals.gscEmailAddresses
        txtTo.AutoCompleteCustomSource = Globals.gscEmailAddresses

        'Set screen size
        Dim sg As String
        Dim sw As String

        sg = gSettings.setting("Height")
        sw = gSettings.setting("Width")

        ' Val returns 0 for an empty or non-numeric setting, so a missing size fails this test and
        ' the designer size is kept. The height must be larger than the minimum, while the width
        ' may equal it. For example, Height "600" and Width "800" against a 300 by 400 minimum
        ' restore an 800 by 600 window.
        If Val(sg) > Me.MinimumSize.Height AndAlso Val(sw) >= Me.MinimumSize.Width Then
            Me.Size = New Size(CInt(Val(sw)), CInt(Val(sg)))
        End If

        ' mFont is the starting typing font for the body. uiNewFont replaces it later from the
        ' toolbar.
        txtMessage.SelectionFont = mFont
        cboFont.Items.Clear()
        cboFont.DropDownStyle = ComboBoxStyle.DropDown

        Dim family As FontFamily
        Dim families() As FontFamily

        Dim fonts As Drawing.Text.InstalledFontCollection _
        = New Drawing.Text.InstalledFontCollection
        families = fonts.Families

        ' Lists every installed family name. Arial is recorded so it can be preselected, and the
        ' generic sans-serif name is the fallback when Arial is missing.
        For Each family In families
            cboFont.Items.Add(family.Name)
            If family.Name = "Arial" Then
                bIsArialFound = True
            End If
        Next family

        If bIsArialFound Then
            cboFont.Text = "Arial"
        Else
            cboFont.Text = FontFamily.GenericSansSerif.Name
        End If

        cboFontSize.Items.Clear()
        ' The size text is set before the fixed list is added. With the DropDown style, the user
        ' can also type a size that is not listed, such as "13".
        cboFontSize.Text = "10"
        cboFontSize.DropDownStyle = ComboBoxStyle.DropDown
        With cboFontSize.Items
            .Add("8")
            .Add("9")
            .Add("10")
            .Add("11")
            .Add("12")
            .Add("14")
            .Add("16")
            .Add("18")
            .Add("20")
            .Add("22")
            .Add("24")
            .Add("26")
            .Add("28")
            .Add("36")
            .Add("48")
            .Add("72")
        End With

        sg = gSettings.setting("HidePassPhrase")
        ' An empty setting counts as "yes", so this option starts checked until a value is saved.
        ' Any other value, compared case-insensitively, unchecks it.
        If sg.Length = 0 OrElse sg.ToLower = "yes" Then
            HidePassPhraseToolStripMenuItem.Checked = True
        Else
            HidePassPhraseToolStripMenuItem.Checked = False
        End If

        sg = gSettings.setting("MinimizeToTaskTray")
        ' Same rule: a missing value or "yes" checks the option, and "No", as written by the menu
        ' handler, unchecks it.
        If sg.Length = 0 OrElse sg.ToLower = "yes" Then
            MinimizeToTaskTrayToolStripMenuItem.Checked = True
        Else
            MinimizeToTaskTrayToolStripMenuItem.Checked = False
        End If

        If IsAutoStarting() = True Then
            StartAtLoginToolStripMenuItem.Checked = True
        Else
            StartAtLoginToolStripMenuItem.Checked = False
        End If

        LayoutControls()
    End Sub

    ''' <summary>
    ''' Opens a message file for viewing. It asks for the pass phrase, decrypts through
    ''' encrypteMailFile, fills the fields and locks them. Cancelling the dialog closes the form but
    ''' still falls through to LoadAd with sender 0. Either open failure closes the form and exits
    ''' before LoadAd, while the Finally block still closes and disposes the dialog. If the path
    ''' does not exist, no dialog appears and only the advert loads.
    ''' </summary>
    Friend Sub OpenEmail(ByVal openingFile As String)
        Dim senderId As Integer = 0
        mbNewMode = False
        If File.Exists(openingFile) Then
            Dim dlgGetPass As dlgGetPassphrase
            dlgGetPass = New dlgGetPassphrase
            Try

                If dlgGetPass.ShowDialog() = DialogResult.OK Then
                    Dim it As Integer
                    Dim count As Integer
                    ' The phrase is trimmed, so leading or trailing spaces are never part of the
                    ' pass phrase used to open the file.
                    msPassphrase = dlgGetPass.txtPhrase.Text.Trim()
                    btnAddAttachment.Visible = False
                    btnRemoveAttachment.Visible = False
                    currentEm = New encrypteMailFile
                    Try
                        ' The signature exception must be caught before the general Exception, or
                        ' its specific message would never appear. Every other failure is reported
                        ' as a wrong phrase, a newer format or a foreign file.
                        currentEm.Open(openingFile, msPassphrase)
                    Catch ex As EmExceptionSignatureViolated
                        MsgBox("There is a problem with the digital signature on this file.  This means that there is a possiblity that the contents of this message have been tampered with.", MsgBoxStyle.Exclamation)
                        Me.Close()
                        Exit Sub

                    Catch ex As Exception
                        'Probably wrong passphrase
                        MsgBox("Sorry but either that is the incorrect pass phrase, the message was created with a newer version of encrypted::Mail or is not an encrypted::Mail message.", MsgBoxStyle.Exclamation)
                        Me.Close()
                        Exit Sub
                    End Try

                    ' Set only after a successful open, so the drag-and-drop handlers and the
                    ' attachment double-click keep compose behaviour whenever opening fails.
                    bOpenMode = True
                    btnNew.Visible = False
                    tsReply.Visible = True
                    tsForward.Visible = True
                    With currentEm
                        Me.Text = .Sent & ": " & .Subject & " - encrypted::Mail"

                        txtFrom.Text = .FromAddresses
                        txtTo.Text = .ToAddress
                        txtBcc.Text = .BCCAddresses
                        txtCC.Text = .CCAddresses
                        txtMessage.Rtf = .Msg
                        txtInstructions.Text = .OpenBody
                        txtSubject.Text = .Subject
                        senderId = .SenderId
                        ' Stored attachments are listed with the second constructor argument True.
                        ' With zero attachments, the list and the save button are hidden, and
                        ' LayoutControls then gives the list no row because it checks
                        ' lstAttachments.Visible.
                        count = .AttachmentNames.Count
                        If count = 0 Then
                            lstAttachments.Visible = False
                            btnSaveAttachment.Visible = False
                        Else
                            For it = 0 To count - 1
                                lstAttachments.Items.Add(New emAttachment(.AttachmentNames(it), True))
                            Next
                        End If
                    End With

                    'Format form for mail open mode
                    txtFrom.ReadOnly = True
                    ' View mode disables the address-book buttons and makes each header field and
                    ' the body read-only, which leaves the decrypted message for reading only.
                    btnTo.Enabled = False
                    txtTo.ReadOnly = True
                    btnCC.Enabled = False
                    txtCC.ReadOnly = True
                    btnBcc.Enabled = False
                    txtBcc.ReadOnly = True

                    txtPassPhrase.ReadOnly = True

                    txtSubject.ReadOnly = True
                    txtInstructions.ReadOnly = True
                    txtMessage.ReadOnly = True

                Else
                    Me.Close()
                End If
            Finally
                dlgGetPass.Close()
                dlgGetPass.Dispose()
            End Try
        End If

        ' Passes the sender's id read from the file together with the local gSenderId. It stays 0
        ' when nothing was opened.
        LoadAd(senderId, gSenderId)

    End Sub

    Friend Sub LoadAd(ByVal senderID As Integer, ByVal myId As Integer)
        ' Adverts load only when AdvertisingFlag has any value. Every exception from the advert
        ' control is discarded, so an advert failure never interrupts opening or composing.
        If gSettings.setting("AdvertisingFlag").Length > 0 Then
            Try
                pictAd.LoadAd(senderID, myId)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Compose setup: there is nothing to save yet, and no sender exists, so the advert gets sender
    ''' 0.
    ''' </summary>
    Friend Sub NewMessage()
        btnSaveAttachment.Visible = False
        LoadAd(0, gSenderId)

    End Sub

    ''' <summary>
    ''' Places one header row at the shared cursors and then moves them down one row height. A
    ''' hidden row does not advance the cursors, so the rows below it move up. While numRows is 1 or
    ''' 2 and the advert shows, the text box stops short of the advert. For example, with
    ''' pictAd.Left 500, nMargin 8 and txt.Left 70, the width is 500-8-70 = 422.
    ''' </summary>
    Private Sub LayField(ByVal showIt As Boolean, _
                             ByVal lbl As Control, _
                             ByVal txt As Control)
        If showIt Then
            txt.Visible = True
            lbl.Visible = True
            txt.Top = nTxtTop
            ' The label or button is placed at nBtnTop, 3 px above the text box.
            lbl.Top = nBtnTop

            If numRows <= 2 AndAlso pictAd.Visible Then
                txt.Width = pictAd.Left - nMargin - txt.Left
            Else
                txt.Width = Me.Width - (nMargin * 2) - txt.Left
            End If
            nBtnTop += nRowHeight
            nLblTop += nRowHeight
            nTxtTop += nRowHeight
            numRows += 1
        Else
            txt.Visible = False
            lbl.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The order of the LayField calls fixes the vertical order: From, To, CC, Bcc, pass phrase,
    ''' Subject and Instructions, then the attachment row, and finally the body fills what is left.
    ''' The cursors must be reset first, because LayField only adds to them.
    ''' </summary>
    Private Sub LayoutControls(ByVal showPassPhrase As Boolean, _
                               ByVal showAd As Boolean, _
                               ByVal showFrom As Boolean)

        ' The three cursors move together by nRowHeight, so on every row the button stays 3 px
        ' above the text box and the label 3 px below it.
        nRowHeight = 26
        nBtnTop = 54
        nLblTop = 60
        nTxtTop = 57

        ' Starting at 1 makes the advert-narrowing test in LayField apply to the first two visible
        ' rows.
        numRows = 1

        pictAd.Visible = showAd

        LayField(showFrom, lblFrom, txtFrom)

        LayField(True, btnTo, txtTo)
        LayField(CCFieldToolStripMenuItem.Checked, btnCC, txtCC)
        LayField(BccFieldToolStripMenuItem.Checked, btnBcc, txtBcc)

        LayField(showPassPhrase, lblPassPhrase, txtPassPhrase)
        LayField(True, lblSubject, txtSubject)
        LayField(InstructionsFieldToolStripMenuItem.Checked, lblInstructions, txtInstructions)

        ' In the attachment row, the visible buttons are placed right to left with 4 px gaps, and
        ' the list fills the space left of them. For example, Me.Width 800 and nMargin 8 give
        ' iLeft 786. Three 75 px buttons move it to 707, 628 and then 549, and the list width is
        ' 549-70-4 = 475 for a list at Left 70.
        If lstAttachments.Visible Then
            lstAttachments.Visible = True
            lblAttachments.Visible = True
            lstAttachments.Top = nTxtTop
            lblAttachments.Top = nLblTop
            btnAddAttachment.Top = nTxtTop
            btnRemoveAttachment.Top = nTxtTop
            btnSaveAttachment.Top = nTxtTop
            Dim iLeft As Integer
            ' This row makes room for the advert only when no header row came before it, that is,
            ' when numRows is still 1.
            If numRows = 1 AndAlso pictAd.Visible Then
                iLeft = pictAd.Left - nMargin + 2
            Else
                iLeft = Me.Width - (nMargin * 2) + 2
            End If
            If btnSaveAttachment.Visible Then
                iLeft -= btnSaveAttachment.Width + 4
                btnSaveAttachment.Left = iLeft
            End If
            If btnRemoveAttachment.Visible Then
                iLeft -= btnRemoveAttachment.Width + 4
                btnRemoveAttachment.Left = iLeft
            End If
            If btnAddAttachment.Visible Then
                iLeft -= btnAddAttachment.Width + 4
                btnAddAttachment.Left = iLeft
            End If
            lstAttachments.Width = iLeft - lstAttachments.Left - 4
            numRows += 1
            ' The attachment row advances by 36 px instead of nRowHeight, because the list box is
            ' taller than a text row.
            nBtnTop += 36
            nLblTop += 36
            nTxtTop += 36
            numRows += 1
        Else
            lstAttachments.Visible = False
            lblAttachments.Visible = False
        End If

        txtMessage.Top = nTxtTop
        ' The body runs from the cursor to 60 px above the form's bottom edge. For example, a form
        ' 600 high with nTxtTop at 213 gives a body 327 high.
        txtMessage.Height = Me.Height - nTxtTop - 60
    End Sub

    Private Sub MinimizeToTaskTrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimizeToTaskTrayToolStripMenuItem.Click
        ' The menu item's Checked state is read after the click. It is saved as "Yes" or "No",
        ' which Load reads back case-insensitively, and the settings are written at once.
        If MinimizeToTaskTrayToolStripMenuItem.Checked Then
            mbMinimizeToTaskTray = True
            gSettings.setting("MinimizeToTaskTray") = "Yes"
        Else
            mbMinimizeToTaskTray = False
            gSettings.setting("MinimizeToTaskTray") = "No"
        End If
        gSettings.UpdateSettings()

    End Sub

    Private Sub TrayIcon_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrayIcon.MouseClick
        ' Clicking the tray icon hides the icon and shows the window again in the taskbar at
        ' normal size.
        TrayIcon.Visible = False
        Me.Visible = True
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal

    End Sub

    Private Sub txtPassPhrase_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassPhrase.Leave
        ' Clears the prompt text when the user leaves it unchanged, so the prompt is never kept as
        ' the pass phrase.
        If txtPassPhrase.Text = "Type a phrase to be used as a password here..." Then
            txtPassPhrase.Text = ""
        End If
    End Sub

    ' Both formats go on the clipboard in one data object: each Clipboard.SetData replaces it whole.
    Private Sub CopyToClipboard(ByVal rtf As String, ByVal text As String)
        Dim data As New DataObject(DataFormats.Rtf, rtf)
        data.SetData(DataFormats.Text, text)
        Clipboard.SetDataObject(data)
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ' Edit commands act on whichever field has focus. For the body, an empty selection copies
        ' the whole message as both RTF and plain text. The other fields copy their selection as
        ' plain text.
        If Me.ActiveControl Is txtMessage Then
            With txtMessage
                If .SelectedText.Length > 0 Then
                    CopyToClipboard(.SelectedRtf, .SelectedText)
                Else
                    CopyToClipboard(.Rtf, .Text)
                End If
            End With
        ElseIf Me.ActiveControl Is txtTo Then
            Clipboard.SetData(DataFormats.Text, txtTo.SelectedText)
        ElseIf Me.ActiveControl Is txtFrom Then
            Clipboard.SetData(DataFormats.Text, txtFrom.SelectedText)
        ElseIf Me.ActiveControl Is txtCC Then
            Clipboard.SetData(DataFormats.Text, txtCC.SelectedText)
        ElseIf Me.ActiveControl Is txtBcc Then
            Clipboard.SetData(DataFormats.Text, txtBcc.SelectedText)
        ElseIf Me.ActiveControl Is txtPassPhrase Then
            Clipboard.SetData(DataFormats.Text, txtPassPhrase.SelectedText)
        ElseIf Me.ActiveControl Is txtSubject Then
            Clipboard.SetData(DataFormats.Text, txtSubject.SelectedText)
        ElseIf Me.ActiveControl Is txtInstructions Then
            Clipboard.SetData(DataFormats.Text, txtInstructions.SelectedText)
        End If
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        ' Cutting from the body without a selection copies the whole message but removes nothing,
        ' because the empty selection is replaced with "".
        If Me.ActiveControl Is txtMessage Then
            With txtMessage
                If .SelectedText.Length > 0 Then
                    CopyToClipboard(.SelectedRtf, .SelectedText)
                Else
                    CopyToClipboard(.Rtf, .Text)
                End If
                .SelectedText = ""
            End With
        ElseIf Me.ActiveControl Is txtTo Then
            Clipboard.SetData(DataFormats.Text, txtTo.SelectedText)
            txtTo.SelectedText = ""
        ElseIf Me.ActiveControl Is txtFrom Then
            Clipboard.SetData(DataFormats.Text, txtFrom.SelectedText)
            txtFrom.SelectedText = ""
        ElseIf Me.ActiveControl Is txtCC Then
            Clipboard.SetData(DataFormats.Text, txtCC.SelectedText)
            txtCC.SelectedText = ""
        ElseIf Me.ActiveControl Is txtBcc Then
            Clipboard.SetData(DataFormats.Text, txtBcc.SelectedText)
            txtBcc.SelectedText = ""
        ElseIf Me.ActiveControl Is txtPassPhrase Then
            ' The pass phrase cannot be cut; only an exclamation sound plays. Copy still works on
            ' it.
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)

        ElseIf Me.ActiveControl Is txtSubject Then
            Clipboard.SetData(DataFormats.Text, txtSubject.SelectedText)
            txtSubject.SelectedText = ""
        ElseIf Me.ActiveControl Is txtInstructions Then
            Clipboard.SetData(DataFormats.Text, txtInstructions.SelectedText)
            txtInstructions.SelectedText = ""
        End If
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        If Me.ActiveControl Is txtMessage Then
            ' RTF is preferred so pasted formatting survives, and plain text is the fallback. The
            ' other fields always take plain text.
            If Clipboard.ContainsData(DataFormats.Rtf) Then
                txtMessage.SelectedRtf = CStr(Clipboard.GetData(DataFormats.Rtf))
            ElseIf Clipboard.ContainsText Then
                txtMessage.SelectedText = Clipboard.GetText
            End If
        ElseIf Me.ActiveControl Is txtTo Then
            txtTo.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtFrom Then
            txtFrom.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtCC Then
            txtCC.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtBcc Then
            txtBcc.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtPassPhrase Then
            txtPassPhrase.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtSubject Then
            txtSubject.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtInstructions Then
            txtInstructions.SelectedText = Clipboard.GetText
        End If
    End Sub

    Private Sub mnuPasteAsText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteAsText.Click
        If Me.ActiveControl Is txtMessage Then
            ' Pasting only the clipboard's plain text drops any formatting when pasting into the
            ' body.
            txtMessage.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtTo Then
            txtTo.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtFrom Then
            txtFrom.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtCC Then
            txtCC.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtBcc Then
            txtBcc.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtPassPhrase Then
            txtPassPhrase.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtSubject Then
            txtSubject.SelectedText = Clipboard.GetText
        ElseIf Me.ActiveControl Is txtInstructions Then
            txtInstructions.SelectedText = Clipboard.GetText
        End If

    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        If Me.ActiveControl Is txtMessage Then
            ' Selects all text in the focused field; if no edit field has focus, nothing happens.
            txtMessage.SelectAll()
        ElseIf Me.ActiveControl Is txtTo Then
            txtTo.SelectAll()
        ElseIf Me.ActiveControl Is txtFrom Then
            txtFrom.SelectAll()
        ElseIf Me.ActiveControl Is txtCC Then
            txtCC.SelectAll()
        ElseIf Me.ActiveControl Is txtBcc Then
            txtBcc.SelectAll()
        ElseIf Me.ActiveControl Is txtPassPhrase Then
            txtPassPhrase.SelectAll()
        ElseIf Me.ActiveControl Is txtSubject Then
            txtSubject.SelectAll()
        ElseIf Me.ActiveControl Is txtInstructions Then
            txtInstructions.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Builds the typing font from the whole toolbar state at once: the style flags are ORed
    ''' together, the family is used only when it matches a listed family case-insensitively
    ''' (otherwise generic sans serif), and the size comes from Val with a minimum of 6. For
    ''' example, "12pt" gives 12, while "abc" gives 0 and becomes 6. The result is applied to the
    ''' selection and kept in mFont.
    ''' </summary>
    Private Sub uiNewFont()
        Dim style As FontStyle = FontStyle.Regular

        If tsBold.Checked Then style = style Or FontStyle.Bold
        If tsItalic.Checked Then style = style Or FontStyle.Italic
        If tsUnderline.Checked Then style = style Or FontStyle.Underline
        Dim fname As String = FontFamily.GenericSansSerif.Name
        Dim myName As String = cboFont.Text.Trim
        Dim i As Integer
        For i = 0 To cboFont.Items.Count - 1
            If cboFont.Items.Item(i).ToString.ToLower = myName.ToLower Then
                fname = myName
                Exit For
            End If
        Next
        Dim fsize As Single = CSng(Val(cboFontSize.Text))
        If fsize < 6 Then
            fsize = 6
        End If
        mFont = New Font(fname, _
        fsize, _
       style)

        txtMessage.SelectionFont = mFont

    End Sub
    Private Sub tsBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBold.Click
        ' Each style button rebuilds the full font, so a selection that mixed fonts ends up with
        ' one family, size and style.
        uiNewFont()
    End Sub

    Private Sub tsItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsItalic.Click
        uiNewFont()
    End Sub

    Private Sub tsUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUnderline.Click
        uiNewFont()
    End Sub

    Private Sub ChangeFontSize()
        ' The font is rebuilt only when the typed size differs from the current selection size, or
        ' when the selection spans several fonts (SelectionFont is Nothing).
        If txtMessage.SelectionFont Is Nothing OrElse Val(cboFontSize.Text) <> txtMessage.SelectionFont.Size Then
            ' Val also reads a leading number from text such as "14pt" as 14 before comparing it
            ' with the current size.
            uiNewFont()
        End If
    End Sub

    Private Sub cboFont_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFont.DropDownClosed
        ' Arms the one-shot flag so the next TextChanged, which comes from picking a list entry,
        ' applies the font. Typed names are applied only on Enter or Leave.
        mbProcessTextChange = True
    End Sub

    Private Sub cboFont_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFont.KeyPress
        ' Enter arrives as a carriage-return KeyChar.
        If CStr(e.KeyChar) = vbCr Then
            ChangeFontName()
        End If
    End Sub

    Private Sub cboFont_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFont.Leave
        ChangeFontName()
    End Sub

    Private Sub cboFont_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFont.TextChanged
        If mbProcessTextChange Then
            mbProcessTextChange = False
            ChangeFontName()
        End If
    End Sub

    ''' <summary>
    ''' The comparison is case-sensitive, so typing "arial" over an Arial selection still rebuilds
    ''' the font. uiNewFont then keeps the typed casing because its list match ignores case.
    ''' </summary>
    Private Sub ChangeFontName()
        If txtMessage.SelectionFont Is Nothing OrElse cboFont.Text <> txtMessage.SelectionFont.Name Then
            uiNewFont()
        End If
    End Sub

    Private Sub cboFontSize_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontSize.DropDownClosed
        ' Same one-shot arming as the font-name combo, consumed by cboFontSize_TextChanged.
        mbProcessTextChange = True
    End Sub

    Private Sub cboFontSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFontSize.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            ChangeFontSize()
        End If
    End Sub

    Private Sub cboFontSize_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontSize.Leave
        ChangeFontSize()
    End Sub

    Private Sub cboFontSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontSize.TextChanged
        If mbProcessTextChange Then
            mbProcessTextChange = False
            ChangeFontSize()
        End If
    End Sub

    Private Sub tsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsColor.Click
        Dim st, sl As Integer
        Dim cdlg As ColorDialog
        ' The selection is saved before the modal dialog opens and restored before the colour is
        ' applied, so the colour goes onto the range that was selected when the button was
        ' clicked. The dialog starts at the selection's current colour.
        st = txtMessage.SelectionStart
        sl = txtMessage.SelectionLength
        cdlg = New ColorDialog
        With cdlg
            .AllowFullOpen = True
            .AnyColor = True
            .Color = txtMessage.SelectionColor
            .ShowHelp = False
            .SolidColorOnly = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtMessage.SelectionStart = st
                txtMessage.SelectionLength = sl
                txtMessage.SelectionColor = .Color
            End If
        End With
        cdlg.Dispose()
    End Sub

    Private Sub tsLeftJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsLeftJustify.Click
        txtMessage.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub tsCenterJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCenterJustify.Click
        txtMessage.SelectionAlignment = HorizontalAlignment.Center
    End Sub
    Private Sub tsRightJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsRightJustify.Click
        txtMessage.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub tsBullet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBullet.Click

        txtMessage.SelectionBullet = tsBullet.Checked

    End Sub

    Private Sub tsIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsIndent.Click

        ' Indents in steps of 10 pixels up to 50. For example, 40 goes to 50, and 50 stays 50.
        If txtMessage.SelectionIndent < 50 Then
            txtMessage.SelectionIndent += 10
        End If

    End Sub

    Private Sub tsOutdent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsOutdent.Click
        ' Outdent stops at zero. An indent under 10, such as 5, is left unchanged.
        If txtMessage.SelectionIndent >= 10 Then
            txtMessage.SelectionIndent -= 10
        End If
    End Sub

    Private Sub tsBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBackColor.Click
        ' Toggles a yellow highlight. Any background other than yellow, white included, becomes
        ' yellow.
        If txtMessage.SelectionBackColor = Color.Yellow Then
            txtMessage.SelectionBackColor = Color.White
        Else
            txtMessage.SelectionBackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Appends the checked contacts directly after the existing text, putting ";" only between the
    ''' new ones. For example, "a@x;" plus b and c gives "a@x;b;c". With nothing checked, lastIndex
    ''' is -1 and nothing is added.
    ''' </summary>
    Private Sub GetContacts(ByVal txtAddresses As TextBox)
        Dim dlgContts As New dlgChooseContacts
        Dim lastIndex As Integer
        Dim s As String
        ' A cancelled dialog leaves the address box unchanged.
        If dlgContts.ShowDialog = DialogResult.OK Then
            Dim idx As Integer
            lastIndex = dlgContts.lstContacts.CheckedItems.Count - 1

            For idx = 0 To lastIndex
                s = dlgContts.lstContacts.CheckedItems(idx).ToString
                If idx < lastIndex Then
                    s &= ";"
                End If
                txtAddresses.Text &= s
            Next
        End If
        dlgContts.Dispose()
    End Sub

    Private Sub tsFullJustify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsFullJustify.Click

    End Sub

    Private Sub btnTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTo.Click
        ' The To and CC buttons both fill their own address box through the shared contact picker.
        GetContacts(txtTo)
    End Sub

    Private Sub btnCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCC.Click
        GetContacts(txtCC)
    End Sub
End Class
