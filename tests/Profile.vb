Imports System.Security.Cryptography
Imports System.Xml.Linq

''' <summary>
''' A fresh user profile for each test: no settings, no caches, the program's globals as at a
''' new start.
''' </summary>
Module Profile

    Function SettingsFile() As String
        Return Application.LocalUserAppDataPath & "\settings.ini"
    End Function

    Sub Reset()
        ' Mono reads the program's settings from the config of the entry assembly, which a test
        ' run lacks: take the key service's address from the tests' copy of app.config.
        Dim config As XDocument = XDocument.Load(GetType(Profile).Assembly.Location & ".config")
        My.MySettings.Default("encryptedMail_com_obvoro_www_Service") = config.Descendants("value").First().Value
        For Each f As String In {SettingsFile(), Application.LocalUserAppDataPath & "\PublicKeys.cache", Application.LocalUserAppDataPath & "\TypeAhead.cache"}
            If File.Exists(f) Then File.Delete(f)
        Next
        ' The pass-phrase dialog's default instance belongs to the thread of the test that made it.
        My.MyProject.Forms.dlgAppPassPhrase = Nothing
        gSettings = Nothing
        gSenderId = 0
        gbWizardComplete = False
        gbPasswordRequired = False
        gsWizSuggestedEmail = ""
        gdictPublicKeys.Clear()
        gscEmailAddresses.Clear()
    End Sub

    Function NewAddress(ByVal name As String) As String
        Return name & Guid.NewGuid().ToString("N").Substring(0, 8) & "@example.com"
    End Function

    ''' <summary>Tools > Export Private Keys, as the user fills it in.</summary>
    Sub ExportKeys(ByVal phrase As String, ByVal keyFile As String, ParamArray answers() As Action(Of Form))
        Dim f As New frmExportPrivateKey()
        f.Show()
        f.txtPassPhrase.Text = phrase
        f.txtFilename.Text = keyFile
        Dim d As New Dialogs(If(answers.Length > 0, answers, {Message()}))
        f.btnExport.PerformClick()
        d.Done()
        f.Dispose()
    End Sub

    ''' <summary>Settings as the wizard leaves them, saved under the pass phrase.</summary>
    Sub Configure(ByVal passPhrase As String, ByVal email As String)
        Reset()
        InitializeApplication()
        Dim rsa As New RSACryptoServiceProvider()
        Dim www As New com.obvoro.www.Service()
        Dim msg As String = ""
        gSenderId = www.AddKeyEx(email, rsa.ToXmlString(False), "F", "840", "12345", msg)
        gSettings.setting("Password") = passPhrase
        gSettings.SetPassword(passPhrase)
        gSettings.setting("PrivateKey") = rsa.ToXmlString(True)
        gSettings.setting("SenderID") = gSenderId.ToString()
        gSettings.setting("EmailAddress") = email
        gSettings.setting("EmailName") = "Test User"
        gSettings.setting("SMTPServer") = "127.0.0.1"
        gSettings.setting("SMTPPort") = "2525"
        gSettings.setting("SMTPSSL") = "N"
        gSettings.UpdateSettings()
    End Sub

End Module
