' Checks the pass phrase typed at startup by loading settings.ini with it and comparing the stored
' Password setting to it. A match closes the dialog with OK; otherwise the box is cleared for
' another try.
Imports System.Windows.Forms

Public Class dlgAppPassPhrase

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim settingsFile As String = LocalUserAppDataPath() & "\settings.ini"

        Try
            ' Trimming means whitespace-only input like "   " is caught as empty.
            Dim passPhrase As String = txtPassPhrase.Text.Trim

            If passPhrase.Length <= 0 Then
                MsgBox("You must provide your Encrypted Mail pass phrase.", MsgBoxStyle.Exclamation)
                txtPassPhrase.Focus()
                Exit Sub
            End If

            ' The global gSettings is assigned before the check.
            gSettings = New cSettings(settingsFile, passPhrase)

            If gSettings.setting("Password") = passPhrase Then
                Me.DialogResult = DialogResult.OK
            Else
                MsgBox("The pass phrase you entered is invalid.  Please try again.", MsgBoxStyle.Exclamation)
                txtPassPhrase.Text = ""
                txtPassPhrase.Focus()
            End If
        Catch ex As Exception
            MsgBox("The pass phrase you entered is invalid.  Please try again.", MsgBoxStyle.Exclamation)
            txtPassPhrase.Text = ""
            txtPassPhrase.Focus()
        End Try

    End Sub

End Class
