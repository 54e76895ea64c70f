''' <summary>
''' Checks two parts of a message window: its Help menu entries and its advertising panel. The help
''' test reads the help page beside the program's assembly and checks the About box's name and
''' assembly version. The ad test turns on the advertising flag and finds the page written to the
''' temp folder. It then raises a new-window click and looks for the click in the clicks file under
''' the folder named by KEYSERVICE_DATA.
''' </summary>
Public Class HelpAndAdTests

    <Fact>
    Sub HelpShowsThePageShippedWithTheProgramAndAboutItsVersion()
        Ui.Run(Sub()
                   Configure("help phrase", NewAddress("help"))
                   Dim frm As frmMailMessage = Compose("", "Help", "")
                   frm.IndexToolStripMenuItem.PerformClick()
                   Dim help As frmHelpBrowser = Application.OpenForms.OfType(Of frmHelpBrowser)().Single()
                   ' The page is read from disk, next to the assembly that holds frmHelpBrowser,
                   ' rather than from the browser control.
                   Dim page As String = Path.Combine(Path.GetDirectoryName(GetType(frmHelpBrowser).Assembly.Location), "help.htm")
                   Assert.Contains("<h1>encrypted::Mail</h1>", File.ReadAllText(page))

                   frm.AboutEncryptedMailToolStripMenuItem.PerformClick()
                   Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout)().Single()
                   Assert.Equal("encrypted::Mail", about.lblName.Text)
                   ' The version label must match the assembly version string exactly, with
                   ' 'Version ' in front.
                   Assert.Equal("Version " & GetType(frmAbout).Assembly.GetName().Version.ToString(), about.lblVersion.Text)
                   about.btnOK.PerformClick()
                   ' OK closes and disposes the About box.
                   Assert.True(about.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Sub AMessageWindowShowsTheServedAdAndReportsItsClick()
        Ui.Run(Sub()
                   Configure("ad phrase", NewAddress("ad"))
                   gSettings.setting("AdvertisingFlag") = "2"
                   Dim pages = Function() Directory.GetFiles(msTempFolder, "emAd-*.htm")
                   Dim frm As frmMailMessage = Compose("", "Ads", "")
                   Dim page As String = pages().Single()
                   ' The expected click reference is a fixed prefix followed by the gSenderId that
                   ' Configure got from the key service.
                   Dim axRef As String = "ad1-0-" & gSenderId
                   Assert.Contains("ad/banner.png", File.ReadAllText(page))

                   ' OnNewWindow is protected, so reflection calls it on the ad's browser as a
                   ' click that opens a new window would.
                   Dim onNewWindow As Reflection.MethodInfo = GetType(WebBrowser).GetMethod("OnNewWindow", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   onNewWindow.Invoke(frm.pictAd.browser, {New ComponentModel.CancelEventArgs()})
                   Dim clicks As String = Path.Combine(Environment.GetEnvironmentVariable("KEYSERVICE_DATA"), "clicks.txt")
                   Assert.Contains(axRef, File.ReadAllLines(clicks))

                   ' No ad for a user the service does not know: no page is written.
                   gSenderId = 0
                   Compose("", "No ad", "")
                   Assert.Single(pages())
               End Sub)
    End Sub

End Class
