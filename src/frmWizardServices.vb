''' <summary>
''' Wizard page where the user picks a mail provider, and Next opens the matching setup dialog for
''' it. Most provider options open frmWizUserPass, configured with a prompt, an SMTP host and port,
''' two flags, an address-building rule and a domain. Every child dialog and this page follow one
''' convention: a Retry result means "go back one step". On Retry from a child, this page stays
''' open. Any other result from a child closes this page by setting its DialogResult. Choosing other
''' webmail instead switches the app into non-sending mode before email setup.
''' </summary>
Public Class frmWizardServices

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click


        'Check to see which option was selected and go to the appropriate form.
        '  we need to find out the SMTP servers

        gSettings.setting("NonSendingMode") = "n"    'default to sending mode

        ' The radio buttons are tested in order and only the first checked one acts; if none is
        ' checked the click does nothing.
        If rdoAOL.Checked = True Then

            Dim config As New frmWizUserPass
            ' AOL: port 587, and the entered username gets "aol.com" appended through AddDomain.
            config.Config("Please enter your AOL username and password", "smtp.aol.com", 587, True, False, frmWizUserPass.addressCreationAction.AddDomain, "aol.com")
            Try
                ' Retry means the user pressed Previous in the child, so this page stays open
                ' without a DialogResult; any other result, including the child's own cancel,
                ' closes this page with Cancel.
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try


        ElseIf rdoOtherWeb.Checked = True Then
            Dim webMailWarning As New frmWizOtherWebMailWarning
            Dim warningResult As DialogResult = webMailWarning.ShowDialog()
            ' Disposed right after reading its result, because only the DialogResult value is
            ' needed.
            webMailWarning.Dispose()

            Select Case warningResult
                Case Windows.Forms.DialogResult.Retry
                    Exit Sub
                Case Windows.Forms.DialogResult.OK
                    'pass processing to the next
                Case Else
                    ' Any result other than Retry or OK, such as closing the warning, ends the
                    ' whole application.
                    Application.Exit()
                    Me.Close()
                    Exit Sub
            End Select

            'We are going to turn on the NonSendingMode (or webmail mode)

            gSettings.setting("NonSendingMode") = "y"    'turn 'inspect only' mode
            gSettings.setting("SelfCopy") = ""           'there is no self copy needed in this mode.
            ' Persisted before the email setup dialog opens, so these values stay saved even if
            ' that dialog later returns Retry.
            gSettings.UpdateSettings()

            Dim emailSetup As New frmStartupWizard_email
            ' This Try has no Catch, so an exception from the email setup dialog propagates to the
            ' caller after the dialog is disposed.
            Try
                If emailSetup.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.Close()
                End If
            Finally
                emailSetup.Dispose()
            End Try
            'We don't need to ask about the email address because
            '  a) when they get a message addressed to their WebMail account it works automatically
            '  b) they can use spoofing to send messages from any address.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            '-----------------
        ElseIf rdoBellSouth.Checked = True Then
            Dim config As New frmWizUserPass
            ' Bell South uses IngnoreIt with an empty domain, so the entered username is not
            ' turned into an address.
            config.Config("Please enter your Bell South username and password", "mail.bellsouth.net", 25, True, False, frmWizUserPass.addressCreationAction.IngnoreIt, "")
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try
        ElseIf rdoComcast.Checked = True Then
            Dim config As New frmWizUserPass
            config.Config("Please enter your Comcast username ID and password", "smtp.comcast.net", 25, True, False, frmWizUserPass.addressCreationAction.AddDomain, "comcast.net")
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try
        ElseIf rdoEarthLink.Checked = True Then
            Dim config As New frmWizUserPass
            ' Earthlink asks for the full address, so AsIs keeps the input unchanged and no domain
            ' is needed.
            config.Config("Please enter your Earthlink email address and password", "smtp.earthlink.net", 25, True, False, frmWizUserPass.addressCreationAction.AsIs, "")
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try
            '---------
        ElseIf rdoGmail.Checked = True Then
            Dim config As New frmWizUserPass
            ' GMail is the only provider here whose second flag is True, and it uses port 587.
            config.Config("Please enter your GMail email address and password.", "smtp.gmail.com", 587, True, True, frmWizUserPass.addressCreationAction.AsIs, "")
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try
        ElseIf rdoHotmail.Checked = True Then
            ' This option only shows a message and leaves the wizard on this page.
            MsgBox("Not yet")


        ElseIf rdoOther.Checked = True Then
            ' Other providers get the full SMTP wizard instead of the preset username and password
            ' form, but it follows the same Retry convention.
            Dim config As New frmStartupSMTPWizard
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try


        ElseIf rdoYahoo.Checked = True Then
            Dim ans As MsgBoxResult
            Dim warningText As String = _
            "Sorry but you can't use encrypted::Mail unless you have a paid Yahoo! Mail " + _
            "Plus account. If you have Yahoo! Mail Plus then press OK to continue."
            ' Yahoo needs a confirmation first; only OK continues to the credential form.
            ans = MsgBox(warningText, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question)
            '
            If ans <> MsgBoxResult.Ok Then
                MsgBox("Are you still interested in encrypted::Mail but don't want " + _
                    "to pay for email services? Consider setting up a free Google GMail account.", MsgBoxStyle.Information)
                ' Declining ends the application after the suggestion message is shown, instead of
                ' returning to this page.
                Application.Exit()
                Me.Close()
                Exit Sub
            End If
            '-------------
            Dim config As New frmWizUserPass
            config.Config("Please enter your Yahoo! Mail Plus username and password.", "smtp.mail.yahoo.com", 25, True, False, frmWizUserPass.addressCreationAction.AddDomain, "yahoo.com")
            Try
                If config.ShowDialog() = Windows.Forms.DialogResult.Retry Then
                    Exit Sub
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
            Finally
                config.Dispose()
            End Try
        End If
    End Sub

    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        ' Cancel quits the whole application, not only this wizard page.
        Application.Exit()
        Me.Close()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Setting DialogResult closes this modal form, and Retry tells the caller to show the
        ' previous step, using the same convention this page applies to its children.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub rdoYahoo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoYahoo.CheckedChanged

    End Sub

    Private Sub lblOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOther.Click
        ' Clicking this label selects the other-webmail option, the same as clicking its radio
        ' button.
        rdoOtherWeb.Checked = True
    End Sub
End Class
