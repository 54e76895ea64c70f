''' <summary>
''' Help > About: the program's name and version.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblName.Text = "encrypted::Mail"
        lblVersion.Text = "Version " & GetType(frmAbout).Assembly.GetName().Version.ToString()
    End Sub

    ' Help > About shows this window with Show, where setting DialogResult does not close it.
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
