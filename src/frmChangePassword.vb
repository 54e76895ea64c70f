''' <summary>
''' Changes the pass phrase that encrypts the settings, the public key cache and the type-ahead
''' cache. The new phrase follows the wizard's rules.
''' </summary>
Public Class frmChangePassword

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtCurrent.Text.Trim <> gSettings.setting("Password") Then
            MsgBox("The current pass phrase you entered is invalid.  Please try again.", MsgBoxStyle.Exclamation)
            txtCurrent.Focus()
            Return
        End If
        If Not (txtConfirm.Text.Trim = txtNew.Text.Trim) Then
            MsgBox("Please retype your new pass phrase.  The confirmation does not match.", MsgBoxStyle.Information)
            txtNew.Focus()
            Return
        End If
        If txtNew.Text.Trim.Length < 8 Then
            MsgBox("Your encrypted::Mail pass phrase must be at least 8 charcters long.  But for strong security it should include multiple words, misspelled words, and numbers or special characters.", MsgBoxStyle.Information)
            txtNew.Focus()
            Return
        End If

        gSettings.setting("Password") = txtNew.Text.Trim
        gSettings.SetPassword(txtNew.Text.Trim)
        gSettings.UpdateSettings()

        ' Both caches are written again under the new phrase; the type-ahead cache is only
        ' written when its size differs from the one last saved.
        saveKeyCache()
        mnTypeAheadSize = -1
        SaveTypeAheadCache()

        Me.Close()
        MsgBox("Your pass phrase has been changed.", MsgBoxStyle.Information)
    End Sub

End Class
