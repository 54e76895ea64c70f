''' <summary>
''' Help > Index: the help page shipped beside the program.
''' </summary>
Public Class frmHelpBrowser

    Private Sub frmHelpBrowser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        browser.Navigate(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(frmHelpBrowser).Assembly.Location), "help.htm"))
    End Sub

End Class
