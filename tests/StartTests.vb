Public Class StartTests

    <Fact>
    Sub UnlockAsksAgainAfterEmptyAndWrongPhraseAndLeavesSettingsAsTheyWere()
        Ui.Run(Sub()
                   Configure("right phrase", "unlock" & Guid.NewGuid().ToString("N") & "@example.com")
                   Dim before() As Byte = File.ReadAllBytes(SettingsFile())
                   gSettings = Nothing
                   Dim d As New Dialogs(
                       Dialog(Of dlgAppPassPhrase)(Sub(f)
                                                       f.txtPassPhrase.Text = ""
                                                       f.btnStart.PerformClick()
                                                       f.txtPassPhrase.Text = "wrong phrase"
                                                       f.btnStart.PerformClick()
                                                       f.txtPassPhrase.Text = "right phrase"
                                                       f.btnStart.PerformClick()
                                                   End Sub),
                       Message(), Message())
                   Assert.True(InitializeApplication())
                   d.Done()
                   Assert.Equal("right phrase", gSettings.setting("Password"))
                   Assert.Equal(before, File.ReadAllBytes(SettingsFile()))
                   Assert.Equal({"You must provide your Encrypted Mail pass phrase.", "The pass phrase you entered is invalid.  Please try again."}, d.Messages)
               End Sub)
    End Sub

End Class
