''' <summary>
''' Asked by TimeOutCheck after the idle period: OK only for the right pass phrase.
''' </summary>
Public Class dlgTimeoutCheck

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtPassPhrase.Text.Trim = gSettings.setting("Password") Then
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox("The pass phrase you entered is invalid.  Please try again.", MsgBoxStyle.Exclamation)
            txtPassPhrase.Text = ""
            txtPassPhrase.Focus()
        End If
    End Sub

End Class
