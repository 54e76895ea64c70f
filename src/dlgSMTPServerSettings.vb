''' <summary>
''' Tools > Options: the outgoing mail server. OK saves the settings and returns
''' DialogResult.OK, which btnSend_Click reads before it reads the settings again.
''' </summary>
Public Class dlgSMTPServerSettings

    Private Sub dlgSMTPServerSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtServer.Text = gSettings.setting("SMTPServer")
        txtPort.Text = gSettings.setting("SMTPPort")
        txtUsername.Text = gSettings.setting("SMTPUsername")
        txtPassword.Text = gSettings.setting("SMTPPassword")
        chkSSL.Checked = (gSettings.setting("SMTPSSL") = "Y")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        gSettings.setting("SMTPServer") = txtServer.Text.Trim
        gSettings.setting("SMTPPort") = txtPort.Text.Trim
        gSettings.setting("SMTPUsername") = txtUsername.Text
        gSettings.setting("SMTPPassword") = txtPassword.Text
        ' The SSL flag is kept as "Y" or "N", as the wizard stores it.
        If chkSSL.Checked Then
            gSettings.setting("SMTPSSL") = "Y"
        Else
            gSettings.setting("SMTPSSL") = "N"
        End If
        gSettings.UpdateSettings()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
