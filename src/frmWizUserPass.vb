''' <summary>
''' Collects an SMTP username and password for a mail provider that the caller describes through
''' Config. On Next, it derives a suggested email address into gsWizSuggestedEmail and writes the
''' server, port, credentials and SSL flag into gSettings. It then opens the email wizard step as a
''' modal dialog. Config must run before the user presses Next, because btnNext_Click reads only the
''' fields that Config fills.
''' </summary>
Public Class frmWizUserPass
    ''' <summary>
    ''' Chooses how btnNext_Click turns the typed username into the suggested email address.
    ''' </summary>
    Friend Enum addressCreationAction
        AsIs
        AddDomain
        IngnoreIt
    End Enum
    Dim msSMTPServer As String

    Dim mnPort As Integer
    Dim mbRequiresLogin As Boolean
    Dim mbRequiresSSL As Boolean
    Dim mAction As addressCreationAction
    Dim msDomain As String

    ''' <summary>
    ''' Stores the provider details and shows lbl as the prompt. Nothing is validated here, so the
    ''' values are saved as given when the user presses Next.
    ''' </summary>
    Friend Sub Config(ByVal lbl As String, ByVal smtpServer As String, ByVal port As Integer, ByVal requiresLogin As Boolean, ByVal requiresSSL As Boolean, ByVal action As addressCreationAction, ByVal domain As String)
        lblMsg.Text = lbl
        msSMTPServer = smtpServer

        mnPort = port
        mbRequiresLogin = requiresLogin
        mbRequiresSSL = requiresSSL

        mAction = action


        msDomain = domain


    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        'Return to handle the next case statement
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub


    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Application.Exit()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'Set the suggested email address:
        Select Case mAction
            Case addressCreationAction.AddDomain
                If txtUsername.Text.IndexOf("@") < 1 Then
                    gsWizSuggestedEmail = txtUsername.Text & "@" & msDomain
                Else
                    gsWizSuggestedEmail = txtUsername.Text
                End If
            Case addressCreationAction.AsIs
                gsWizSuggestedEmail = txtUsername.Text
            Case addressCreationAction.IngnoreIt
                gsWizSuggestedEmail = ""
        End Select


        'Set the SMTP server in the settings:
        gSettings.setting("SMTPServer") = msSMTPServer
        gSettings.setting("SMTPPort") = mnPort.ToString
        ' Without login, any typed credentials are dropped and the stored username and password
        ' are blanked.
        If mbRequiresLogin = True Then
            gSettings.setting("SMTPUsername") = txtUsername.Text
            gSettings.setting("SMTPPassword") = txtPassword.Text
        Else
            gSettings.setting("SMTPUsername") = ""
            gSettings.setting("SMTPPassword") = ""
        End If

        ' SSL is stored as the string "Y" or "N", not as a Boolean.
        If mbRequiresSSL = True Then
            gSettings.setting("SMTPSSL") = "Y"
        Else
            gSettings.setting("SMTPSSL") = "N"
        End If


        Dim emailForm As frmStartupWizard_email
        emailForm = New frmStartupWizard_email
        Try
            ' If the email step returns Retry, this form stays open with no DialogResult set, so
            ' the user can edit the credentials. The Finally block still disposes the email form
            ' on that path.
            If emailForm.ShowDialog = Windows.Forms.DialogResult.Retry Then
                Exit Sub
            End If


            Me.Close()
        Finally
            emailForm.Dispose()
        End Try

        ' Reached only when the email step did not return Retry. It reports OK to the code that
        ' showed this form.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

  
    Private Sub lblMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMsg.Click

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub txtUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUsername.TextChanged

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub

    Private Sub lblUsername_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUsername.Click

    End Sub
End Class
