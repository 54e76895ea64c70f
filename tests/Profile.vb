Imports System.Security.Cryptography
Imports System.Xml.Linq

''' <summary>
''' A fresh user profile for each test: no settings, no caches, the program's globals as at a
''' new start.
''' </summary>
Module Profile

    ' The program's own folder, whatever program runs its code (here the test runner).
    Function DataFile(ByVal name As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "encryptedMail", "encryptedMail", "1.0.0", name)
    End Function

    Function SettingsFile() As String
        Return DataFile("settings.ini")
    End Function

    Sub Reset()
        ' Mono reads the program's settings from the config of the entry assembly, which a test
        ' run lacks: take the key service's address from the tests' copy of app.config.
        Dim config As XDocument = XDocument.Load(GetType(Profile).Assembly.Location & ".config")
        My.MySettings.Default("encryptedMail_com_obvoro_www_Service") = config.Descendants("value").First().Value
        For Each f As String In {SettingsFile(), DataFile("PublicKeys.cache"), DataFile("TypeAhead.cache")}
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

    ''' <summary>Switches to a profile saved earlier, as an unlock of its settings does.</summary>
    Sub UseProfile(ByVal settings() As Byte, ByVal phrase As String)
        Reset()
        File.WriteAllBytes(SettingsFile(), settings)
        gSettings = New cSettings(SettingsFile(), phrase)
        gSenderId = CInt(gSettings.setting("SenderID"))
    End Sub

    Function TempFile(ByVal name As String, ByVal text As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, name), text)
        Return Path.Combine(folder, name)
    End Function

    ''' <summary>A new message window, as New Message opens it.</summary>
    Function Compose(ByVal addresses As String, ByVal subject As String, ByVal text As String, Optional ByVal phrase As String = "") As frmMailMessage
        Dim frm As New frmMailMessage()
        frm.NewMessage()
        frm.Show()
        frm.txtTo.Text = addresses
        frm.txtSubject.Text = subject
        frm.txtMessage.Text = text
        frm.txtPassPhrase.Text = phrase
        Return frm
    End Function

    ''' <summary>The mails the SMTP server received for the address.</summary>
    Function MailsTo(ByVal address As String) As List(Of String)
        Dim maildir As String = Environment.GetEnvironmentVariable("SMTP_MAILDIR")
        Return Directory.GetFiles(Path.Combine(maildir, "new")).Select(Function(f) File.ReadAllText(f)).
            Where(Function(mail) mail.Split(CChar(vbLf)).Any(Function(line) line.StartsWith("To:") AndAlso line.Contains(address))).ToList()
    End Function

    ''' <summary>The .em file attached to the one mail sent to the address, saved as the recipient
    ''' saves it.</summary>
    Function ReceivedFile(ByVal address As String) As String
        Dim lines() As String = MailsTo(address).Single().Replace(vbCr, "").Split(CChar(vbLf))
        Dim start As Integer = Array.FindIndex(lines, Function(line) line.StartsWith("content-disposition: attachment", StringComparison.OrdinalIgnoreCase))
        start = Array.IndexOf(lines, "", start) + 1
        Dim base64 As String = String.Concat(lines.Skip(start).TakeWhile(Function(line) line.Length > 0 AndAlso Not line.StartsWith("--")))
        Dim em As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".em")
        File.WriteAllBytes(em, Convert.FromBase64String(base64))
        Return em
    End Function

    ''' <summary>The .em file of a message that Alice writes to Bob, with what the caller adds,
    ''' sent and saved as Bob receives it; Bob's profile is then the one in use.</summary>
    Function AliceToBob(ByVal bob As String, ByVal subject As String, ByVal text As String, Optional ByVal add As Action(Of frmMailMessage) = Nothing) As String
        Configure("bob's phrase", bob)
        Dim bobProfile() As Byte = File.ReadAllBytes(SettingsFile())
        Configure("alice's phrase", NewAddress("alice"))
        Dim frm As frmMailMessage = Compose(bob, subject, text)
        If add IsNot Nothing Then add(frm)
        Dim d As New Dialogs()
        frm.btnSend.PerformClick()
        d.Done()
        Dim em As String = ReceivedFile(bob)
        UseProfile(bobProfile, "bob's phrase")
        Return em
    End Function

    ''' <summary>Opens a received file as the program does, answering the pass-phrase prompt.</summary>
    Function Open(ByVal em As String, ByVal phrase As String, ParamArray answers() As Action(Of Form)) As frmMailMessage
        Dim frm As New frmMailMessage()
        Dim steps As New List(Of Action(Of Form)) From {
            Dialog(Of dlgGetPassphrase)(Sub(f)
                                            f.txtPhrase.Text = phrase
                                            f.btnOK.PerformClick()
                                        End Sub)}
        steps.AddRange(answers)
        Dim d As New Dialogs(steps.ToArray())
        frm.OpenEmail(em)
        d.Done()
        If Not frm.IsDisposed Then frm.Show()
        Return frm
    End Function

End Module
