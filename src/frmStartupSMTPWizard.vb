''' <summary>
''' Collects outgoing SMTP settings as one step of a startup wizard. Next checks the entries, writes
''' them to the shared gSettings store and then opens the next step modally. Modal results pass
''' between steps: Retry means go back one step, and OK means carry on. The Gmail button fills in
''' and locks fixed values, then sets a flag that Next uses for an extra username check.
''' </summary>
Public Class frmStartupSMTPWizard

    ''' <summary>
    ''' Only the Gmail button sets this, and nothing in this form clears it again.
    ''' </summary>
    Dim mbGmailMode As Boolean = False

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The trimmed value must be at least three characters long, so "ab" is rejected.
        If txtSTMPServer.Text.Trim.Length < 3 Then
            MsgBox("Please specify a valid SMTP Server.", MsgBoxStyle.Exclamation)
            txtSTMPServer.Focus()
            Return
        End If

        ' Val reads only the leading number, so "25" gives 25 and passes, while "abc" gives 0 and
        ' "2" gives 2, and both fail.
        If Val(txtSTMPPort.Text) < 3 Then
            MsgBox("Please specify a valid port for your SMTP Server.", MsgBoxStyle.Exclamation)
            txtSTMPPort.Focus()
            Return
        End If

        If chkSMTPNeedsLogin.Checked Then
            If txtSMTPUsername.Text.Trim.Length < 1 Then
                MsgBox("Please specify a valid username.", MsgBoxStyle.Exclamation)
                txtSMTPUsername.Focus()
                Return
            End If
        End If

        If mbGmailMode Then
            If txtSMTPUsername.Text.IndexOf("@gmail.com") < 0 Then
                ' Answering No lets the user continue with a non-Gmail username.
                If MsgBox("If you are configuring encrypted::Mail for use with Gmail then you must supply your Gmail address as your username.  " & _
                     "Do you wish to correct this before proceeding?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    txtSMTPUsername.Focus()
                    Return
                End If
            End If
        End If

        ' Settings are saved only after every check passes, and the port is stored as the raw
        ' text.
        gSettings.setting("SMTPServer") = txtSTMPServer.Text
        gSettings.setting("SMTPPort") = txtSTMPPort.Text
        If chkSMTPNeedsLogin.Checked Then
            gSettings.setting("SMTPUsername") = txtSMTPUsername.Text
            gSettings.setting("SMTPPassword") = txtSTMPPassword.Text
        Else
            ' Stored credentials are cleared so that earlier values do not stay in place when
            ' login is turned off.
            gSettings.setting("SMTPUsername") = ""
            gSettings.setting("SMTPPassword") = ""
        End If

        If chkSMPTssl.Checked Then
            gSettings.setting("SMTPSSL") = "Y"
        Else
            gSettings.setting("SMTPSSL") = "N"
        End If

        Using dlg As frmStartupWizard_email = New frmStartupWizard_email()
            ' Retry means the user pressed Previous in the next step, so this form stays open for
            ' editing.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                Return
            Else
                Me.Close()
            End If
        End Using
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub chkSMTPNeedsLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMTPNeedsLogin.CheckedChanged
        txtSMTPUsername.Enabled = chkSMTPNeedsLogin.Checked
        txtSTMPPassword.Enabled = chkSMTPNeedsLogin.Checked
    End Sub

    Private Sub btnGmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGmail.Click
        mbGmailMode = True
        txtSTMPPort.Text = "587"
        chkSMPTssl.Checked = True
        txtSTMPServer.Text = "smtp.gmail.com"
        chkSMTPNeedsLogin.Checked = True
        ' Nothing in this form re-enables these preset fields.
        txtSTMPPort.Enabled = False
        chkSMPTssl.Enabled = False
        txtSTMPServer.Enabled = False
        chkSMTPNeedsLogin.Enabled = False
        MsgBox("You must enter your Google email address as the username and supply your gmail password but we have configured the other options for Gmail for you. " & _
            "You must also login to gmail and change your 'Forwarding and POP' settings to allow POP access.", MsgBoxStyle.Information)
        txtSMTPUsername.Focus()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Setting DialogResult closes this modal form, and Retry asks the caller to go back one
        ' step.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Application.Exit()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
