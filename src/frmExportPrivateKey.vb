''' <summary>
''' A form that exports this user's settings to a file they pick. The browse button seeds a save
''' dialog from the filename box and writes the chosen path back into it. Export first compares the
''' trimmed pass phrase against the stored "Password" setting and stops on a mismatch. It then
''' builds a new cSettings for that file, keyed by the phrase, and copies the mail server
''' credentials, identity fields and private key into it from gSettings.
''' </summary>
Public Class frmExportPrivateKey

    Private Sub btnBuildFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuildFile.Click
        Try
            ' Any exception from seeding the dialog with the typed name is swallowed, so the
            ' dialog still opens.
            dlgSaveFile.FileName = txtFilename.Text
        Catch ex As Exception

        End Try
        Dim ret As DialogResult = dlgSaveFile.ShowDialog
        If ret = Windows.Forms.DialogResult.OK Then
            ' Only an OK result copies the chosen path back; cancelling leaves the typed name
            ' unchanged.
            txtFilename.Text = dlgSaveFile.FileName
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim expSettings As cSettings

        'should check for user-entered password
        If txtPassPhrase.Text.Trim <> gSettings.Setting("Password") Then
            ' Nothing is written on a mismatch, and focus returns to the pass phrase box for
            ' another try.
            MsgBox("You did not enter the correct pass phrase.  Please enter the same pass phrase you entered when encrypted::Mail started.", vbExclamation)
            txtPassPhrase.Focus()
            Exit Sub
        End If

        'export all needed setting
        expSettings = New cSettings(txtFilename.Text, txtPassPhrase.Text.Trim)
        ' The trimmed text, the phrase checked above, is stored here and keys the file above.
        expSettings.Setting("Password") = txtPassPhrase.Text.Trim
        ' Keys are copied one by one, so a setting not listed here is left out of the exported
        ' file.
        expSettings.Setting("SMTPServer") = gSettings.Setting("SMTPServer")
        expSettings.Setting("SMTPPort") = gSettings.Setting("SMTPPort")
        expSettings.Setting("SMTPUsername") = gSettings.Setting("SMTPUsername")
        expSettings.Setting("SMTPPassword") = gSettings.Setting("SMTPPassword")
        expSettings.Setting("SMTPSSL") = gSettings.Setting("SMTPSSL")
        expSettings.Setting("SenderID") = gSettings.Setting("SenderID")
        expSettings.Setting("EmailAddress") = gSettings.Setting("EmailAddress")
        expSettings.Setting("Gender") = gSettings.Setting("Gender")
        expSettings.Setting("Country") = gSettings.Setting("Country")
        expSettings.Setting("PostalCode") = gSettings.Setting("PostalCode")
        expSettings.Setting("PrivateKey") = gSettings.Setting("PrivateKey")
        expSettings.Setting("EmailName") = gSettings.Setting("EmailName")
        ' This runs after all assignments, so every copied value is set beforehand.
        expSettings.UpdateSettings()

        ' The form closes before the completion message is shown.
        Me.Close()
        MsgBox("Export Completed.   ", MsgBoxStyle.Information)
    End Sub
End Class
