''' <summary>
''' The resident form that is never shown. It owns the tray icon, whose menu stays available
''' while no message window is open.
''' </summary>
Public Class frmHidden

    Private Sub mnuNewMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewMessage.Click
        Globals.NewMessage()
    End Sub

    Private Sub mnuChangePassPhrase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangePassPhrase.Click
        Globals.ChangePassword()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        TrayIcon.Visible = False
        Application.Exit()
    End Sub

End Class
