''' <summary>
''' First-run form that either sets a new pass phrase and moves on to the services wizard, or
''' imports settings from a key file exported by another system. Both paths first require the
''' trimmed pass phrase to match its trimmed confirmation. Results go into the shared gSettings
''' object: the pass phrase is handed over with SetPassword and the settings are then saved with
''' UpdateSettings. A successful import also sets gSenderId and gbWizardComplete. Load sets SelfCopy
''' to "Y" in gSettings before either button can run.
''' </summary>
Public Class frmStartupWizard

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If Not (txtConfirmation.Text.Trim = txtPassPhrase.Text.Trim) Then
            MsgBox("Please retype your system pass phrase.  The confirmation does not match.", MsgBoxStyle.Information)
            txtPassPhrase.Focus()
            Return
        End If
        ' The length is measured after trimming, so a phrase padded with spaces, such as "  abc
        ' ", counts as 3 characters and is rejected.
        If txtPassPhrase.Text.Trim.Length < 8 Then
            MsgBox("Your encrypted::Mail pass phrase must be at least 8 charcters long.  But for strong security it should include multiple words, misspelled words, and numbers or special characters.", MsgBoxStyle.Information)
            txtPassPhrase.Focus()
            Return
        End If
        ' The phrase is stored as the Password setting and passed to SetPassword before
        ' UpdateSettings, so the save sees both.
        gSettings.setting("Password") = txtPassPhrase.Text.Trim
        gSettings.SetPassword(txtPassPhrase.Text.Trim)
        gSettings.UpdateSettings()
        Dim objFormMailSystemWizard As frmWizardServices
        objFormMailSystemWizard = New frmWizardServices
        Try
            Dim result = objFormMailSystemWizard.ShowDialog
            ' A Retry result returns here and leaves this form open so the user can go back. Any
            ' other result sets DialogResult to Cancel.
            If result = Windows.Forms.DialogResult.Retry Then
                Return
            Else
                Me.DialogResult = DialogResult.Cancel
            End If
        Catch ex As Exception
        Finally
            objFormMailSystemWizard.Dispose()
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If Not (txtConfirmation.Text.Trim = txtPassPhrase.Text.Trim) Then
            MsgBox("Please retype your system pass phrase.  The confirmation does not match.", MsgBoxStyle.Information)
            txtPassPhrase.Focus()
            Return
        End If
        Dim strPassphrase As String
        strPassphrase = txtPassPhrase.Text.Trim
        If dlgImport.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strFile As String
            strFile = dlgImport.FileName
            If Not IO.File.Exists(strFile) Then
                MsgBox("The import file does not exist.", MsgBoxStyle.Exclamation)
                Return
            End If
            Try

                Dim objSettings As cSettings
                ' The key file is opened with the typed pass phrase.
                objSettings = New cSettings(strFile, strPassphrase)
                objSettings.Dump()
                ' The file's stored Password must equal the typed phrase. This is how a wrong
                ' phrase is caught before anything is copied.
                If Not objSettings.setting("Password") = strPassphrase Then
                    MsgBox("Incorrect pass phrase.  Please supply the same pass phrase that was used for the system exporting the key file.", MsgBoxStyle.Exclamation)
                    txtPassPhrase.Focus()
                    Return
                End If
                ' Import requires a non-empty SMTPServer, SMTPPort and EmailAddress, and a
                ' SenderID whose Val is above zero. For example, "0" or "abc" both give 0 and are
                ' rejected.
                If objSettings.setting("SMTPServer").Length > 0 AndAlso _
                    objSettings.setting("SMTPPort").Length > 0 AndAlso _
                    Val(objSettings.setting("SenderID")) > 0 AndAlso _
                    objSettings.setting("EmailAddress").Length > 0 Then
                    gSettings.setting("SMTPServer") = objSettings.setting("SMTPServer")
                    gSettings.setting("SMTPPort") = objSettings.setting("SMTPPort")
                    gSettings.setting("SMTPUsername") = objSettings.setting("SMTPUsername")
                    gSettings.setting("SMTPPassword") = objSettings.setting("SMTPPassword")
                    gSettings.setting("SMTPSSL") = objSettings.setting("SMTPSSL")
                    gSettings.setting("SenderID") = objSettings.setting("SenderID")
                    gSettings.setting("EmailAddress") = objSettings.setting("EmailAddress")
                    gSettings.setting("Gender") = objSettings.setting("Gender")
                    gSettings.setting("Country") = objSettings.setting("Country")
                    gSettings.setting("PostalCode") = objSettings.setting("PostalCode")
                    gSettings.setting("PrivateKey") = objSettings.setting("PrivateKey")
                    gSettings.setting("EmailName") = objSettings.setting("EmailName")
                    gSettings.setting("Password") = objSettings.setting("Password")
                    ' After the check above, the typed phrase is the same as the imported
                    ' Password, so SetPassword uses the phrase the key file was opened with.
                    gSettings.SetPassword(strPassphrase)
                    gSettings.UpdateSettings()
                    gSenderId = CInt(gSettings.setting("SenderID"))
                    gbWizardComplete = True
                    Me.Close()
                    Dim iResult As MsgBoxResult
                    iResult = MsgBox("Import complete. Do you want to delete your keyfile?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                    If iResult = MsgBoxResult.Yes Then
                        Try
                            ' A failed delete is ignored, because the import has already been
                            ' saved.
                            IO.File.Delete(strFile)
                        Catch
                        End Try
                    End If
                Else
                    MsgBox("The pass phrase is incorrect or the import file  is invalid.  Please try again.", MsgBoxStyle.Exclamation)
                End If

            Catch ex As Exception
                MsgBox("Unable to import the key file: " & ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End If
    End Sub

    Private Sub frmStartupWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on every load, whichever button the user later chooses.
        gSettings.setting("SelfCopy") = "Y"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ends the whole application, not just this form.
        Application.Exit()
        Me.Close()
    End Sub

End Class
