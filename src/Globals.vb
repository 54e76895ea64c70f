Option Strict On
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Configuration
Imports System.Windows.Forms

Module Globals

    ' Do not change this!!!!!!!
    ' Used by while making AES key based on password
    Friend bytIV() As Byte = _
    {22, 69, 123, 18, 132, 71, 11, 39, &HFF, 1, 41, 78, 14, &HD3, 22, &H3E}

    Friend gSenderId As Integer = 0
    Friend gLockFile As FileStream
    Friend gSettings As cSettings
    Friend msCacheFilename As String
    Friend msTypeAheadFilename As String
    Private mabKey() As Byte
    Friend mnTypeAheadSize As Integer
    Friend msTempFolder As String

    Friend gIdleMonitor As DetectIdle
    Public Const AUTOSTART_KEY As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Run"

    Friend mbFirstFocusMessage As Boolean = True
    Friend mbFirstCharInPassphrase As Boolean = True
    Friend mbMinimizeToTaskTray As Boolean = True

    Friend Rand As New Random()
    Friend PublicKeyManager As New cPublicKeyManager()
    Friend gbShowAdvertising As Boolean = False
    Friend gscEmailAddresses As New AutoCompleteStringCollection()

    Friend gfrmHidden As frmHidden = Nothing

    Friend gsWizSuggestedEmail As String = ""
    Friend gbWizardComplete As Boolean = False

    Friend gdictPublicKeys As New System.Collections.Generic.Dictionary(Of String, String)

    Friend gnCnt As Integer = 1
    Friend gbPasswordRequired As Boolean = False

    Friend Sub OverwriteDelete(ByVal filename As String)
        If Not File.Exists(filename) Then Exit Sub

        Try
            Dim fs As New FileStream(filename, FileMode.Open)
            Try
                Dim length As Long = fs.Length
                While length > 0 ' Loop writing random data to disk
                    Dim buffer(1023) As Byte ' Buffer of data
                    Rand.NextBytes(buffer)
                    fs.Write(buffer, 0, buffer.Length)
                    length -= buffer.Length
                End While
                fs.Flush()
            Finally
                fs.Close()

                ' Move the file to a new name just in case the delete entry of
                ' the file is left on disk.  At least the name should be junk
                Dim backupFile As String = Path.GetDirectoryName(filename) & "\backup.dat"

                If Not File.Exists(backupFile) Then
                    File.Move(filename, backupFile)
                    filename = backupFile
                End If

                File.Delete(filename)
            End Try
        Catch
        End Try
    End Sub

    ' @return Returns the gbWizardComplete flag value.  It is used to tell the 
    '               configuration process the user quit the wizard before finishing
    Public Function ConfigureApplication() As Boolean
        RunWizard()

        If Not gbWizardComplete AndAlso gSenderId <= 0 Then
            If gSettings.filename IsNot Nothing Then
                Try
                    ' The user has not finished configurating the application.
                    ' No application settings were saved from running the wizard
                    ' so the sender ID is still not greater than 0
                    If File.Exists(gSettings.filename) Then File.Delete(gSettings.filename) ' Delete old settings file.  
                Catch ex As Exception
                    ' Do nothing
                End Try
            End If
        End If

        Return gbWizardComplete
    End Function

    Friend Sub RunWizard()
        Dim frmPre As New frmPreWizard()

        gbWizardComplete = False

        ' Under Mono, Application.Exit in a wizard step ends only the innermost step's loop: the
        ' quit that Exit posts for the others is lost with their closed windows. Once Exit has
        ' closed every window, each step still waiting gets its quit from a loop with no window.
        Dim ending As Boolean = False
        Dim endSteps As EventHandler = Sub()
                                           If Application.OpenForms.Count > 0 Then Return
                                           ending = Not ending
                                           If ending Then
                                               Application.Run()
                                           Else
                                               Application.ExitThread() ' ends the loop with no window
                                               Application.ExitThread() ' ends the step's loop
                                           End If
                                       End Sub
        AddHandler Application.Idle, endSteps

        Dim noticeResult As DialogResult = frmPre.ShowDialog()
        frmPre.Dispose()
        If noticeResult <> DialogResult.OK Then
            RemoveHandler Application.Idle, endSteps
            Return
        End If

        Dim frm As New frmStartupWizard()
        Try
            frm.ShowDialog()
        Finally
            frm.Dispose()
            RemoveHandler Application.Idle, endSteps
        End Try
    End Sub

    ' The program's own folder for its settings and caches, as Application.LocalUserAppDataPath
    ' names it when this program is the one started; under installutil that property would name
    ' installutil's folder.
    Friend Function LocalUserAppDataPath() As String
        Dim program As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(Globals).Assembly.Location)
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), program.CompanyName, program.ProductName, program.ProductVersion)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function needsConfig() As Boolean
        Dim settingsFilename As String

        settingsFilename = LocalUserAppDataPath() & "\settings.ini"
        Return (Not File.Exists(settingsFilename))
    End Function

    Public Function InitializeApplication() As Boolean
        Dim settingsFilename As String

        msTempFolder = My.Computer.FileSystem.SpecialDirectories.Temp
        If Not msTempFolder.EndsWith("\") Then msTempFolder &= "\"

        msTempFolder = msTempFolder & "eM" & System.Threading.Thread.GetDomainID().ToString() & "$" & Now.Year.ToString("0000") & Now.DayOfYear.ToString("000") & Rand.Next(0, 9999).ToString()

        ' Check for the existance of left over temp directories. Do this by
        ' attempting to delete the eMLock.dat file.  If the
        ' file is open the delete will fail.
        '
        ' All leftover created temp folder are of the form Temp\eM*\eMlock.dat

        Dim tempFolders() As String = Directory.GetDirectories(My.Computer.FileSystem.SpecialDirectories.Temp, "eM*")
        For Each tempFolder As String In tempFolders
            If Not tempFolder.EndsWith("\") Then tempFolder &= "\"
            Dim lockFile As String = tempFolder & "eMlock.dat"
            If File.Exists(lockFile) Then
                ' The lock file exists.  Now check to see if the file can be deleted
                ' If this succeeds the lock file is NOT open and the folder should be deleted
                Try
                    File.Delete(lockFile)
                    Dim tempFiles() As String = Directory.GetFiles(tempFolder)
                    For nCnt As Integer = 0 To tempFiles.Length - 1
                        Try
                            OverwriteDelete(tempFiles(nCnt))
                        Catch ex As Exception
                        End Try
                    Next

                    ' For now if the directory is not empty Delete fails. Keep it
                    Directory.Delete(tempFolder)
                Catch
                End Try
            End If
        Next

        ' Now create a locked and randomly named folder.  This folder will be locked the entire time
        ' ObvoRo is running

        Directory.CreateDirectory(Globals.msTempFolder)
        Globals.msTempFolder = msTempFolder & "\"

        Globals.gLockFile = New FileStream(Globals.msTempFolder & "eMlock.dat", FileMode.CreateNew, FileAccess.ReadWrite, FileShare.None, 1, FileOptions.DeleteOnClose)
        Globals.gLockFile.WriteByte(2)

        Dim dataFolder As String = LocalUserAppDataPath()
        settingsFilename = dataFolder & "\settings.ini"
        Globals.msCacheFilename = dataFolder & "\PublicKeys.cache"
        Globals.msTypeAheadFilename = dataFolder & "\TypeAhead.cache"

        If File.Exists(settingsFilename) Then
            If dlgAppPassPhrase.ShowDialog() <> DialogResult.OK Then
                Environment.Exit(-1) ' User Quit
                Return False
            End If

            ' Load cached public keys and type ahead addresses
            loadKeyCache(Globals.gSettings.setting("Password"))
            LoadTypeAheadCache(Globals.gSettings.setting("Password"))
        Else
            ' Assume happens the first time ObvoRo is started
            ' No credentials file exists.  Create one 
            Globals.gSettings = New cSettings(settingsFilename, "http://www.obvoro.com/default.asp?em1")
        End If

        If Globals.gSettings.setting("Splash") <> "NoPlease" Then
        End If

        ' Does the user not have a private key.  Create the user one ASAP
        If Globals.gSettings.setting("PrivateKey").Length = 0 Then
            CreatePrivateKey()
        End If

        ' The wizard has added the sender ID to the settings file.  Get the value
        ' from the settings file and cache it
        If Globals.gSettings.setting("SenderID").Length > 0 Then
            Globals.gSenderId = CInt(Globals.gSettings.setting("SenderID"))
        Else
            Globals.gSenderId = 0
        End If

        Return True
    End Function

    Friend Sub ChangePassword()
        Dim dlg As New frmChangePassword()
        dlg.Show()
    End Sub

    Friend Function strip2quote(ByVal s As String) As String
        Dim nIx As Integer = s.IndexOf("""")
        If nIx >= 0 Then
            Return s.Substring(0, nIx)
        End If

        Return s
    End Function

    Sub LoadTypeAheadCache(ByVal password As String)
        ' Get the cache encryption key(mabKey) from the password
        Dim sha As New SHA256Managed()

        mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(password))

        If File.Exists(msTypeAheadFilename) Then
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(msTypeAheadFilename, FileMode.Open, FileAccess.Read)
                Dim rm As New RijndaelManaged()
                Dim rdr As StreamReader
                Dim cs As CryptoStream

                Try
                    cs = New CryptoStream(fs, rm.CreateDecryptor(mabKey, bytIV), Security.Cryptography.CryptoStreamMode.Read)
                Catch ex As Exception
                    Throw New Exception("Unable to decrypt settings")
                End Try

                rdr = New StreamReader(cs)

                While Not rdr.EndOfStream
                    Dim email As String = rdr.ReadLine()

                    If gscEmailAddresses.Contains(email) = False Then
                        gscEmailAddresses.Add(email)
                    End If
                End While

                rdr.Close()
                cs.Close()

            Catch ' Ignore any errors while reading the type ahead information
            Finally
                If fs IsNot Nothing Then fs.Close()
            End Try
        End If

        ' Add missing email addresses to type ahead from the configured adddress book
        For nCnt As Integer = 0 To gSettings.NumberOfContacts - 1
            Dim email As String = gSettings(nCnt).EmailAddress
            If gscEmailAddresses.Contains(email) = False Then
                gscEmailAddresses.Add(email)
            End If
        Next

        mnTypeAheadSize = gscEmailAddresses.Count
    End Sub

    Sub SaveTypeAheadCache()
        If gscEmailAddresses.Count <> mnTypeAheadSize Then
            Dim password = gSettings.setting("Password")
            ' Get the cache encryption key(mabKey) from the password
            Dim sha As New SHA256Managed()

            mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(password))
            Dim fs As New FileStream(msTypeAheadFilename, FileMode.Create, System.IO.FileAccess.Write)
            Dim rm As New RijndaelManaged()
            Dim cs As CryptoStream

            Try
                cs = New CryptoStream(fs, rm.CreateEncryptor(mabKey, bytIV), Security.Cryptography.CryptoStreamMode.Write)
            Catch ex As Exception
                Throw New Exception("Unable to save encrypted settings in UpdateSettings")
            End Try

            Dim wtr As New StreamWriter(cs)
            Try
                For Each str As String In gscEmailAddresses
                    wtr.WriteLine(str)
                Next
                wtr.Close()
                cs.Close()
            Finally
                fs.Close()
            End Try
        End If

        ' Save the number of entries already written to the file
        mnTypeAheadSize = gscEmailAddresses.Count
    End Sub

    Function TimeOutCheck() As Boolean
        If gbPasswordRequired Then
            Dim dlg As New dlgTimeoutCheck()

            If dlg.ShowDialog() = DialogResult.OK Then
                gbPasswordRequired = False
            Else
                Return False
            End If
        End If

        Return True
    End Function

    Sub NewMessage()
        If TimeOutCheck() Then
            Dim frm As New frmMailMessage()

            frm.NewMessage()
            frm.Show()
        End If
    End Sub

    Friend Sub FillRandom(ByRef buffer() As Byte, ByVal minVal As Integer, ByVal maxVal As Integer)
        For nCnt As Integer = 0 To buffer.Length - 1
            buffer(nCnt) = CType(Rand.Next(minVal, maxVal), Byte)
        Next
    End Sub

    Friend Function generateRandomString() As String
        Dim nLength As Integer = Rand.Next(30, 32)
        Dim builder As New StringBuilder(nLength + 1)

        For nCnt As Integer = 0 To nLength - 1
            Dim n As Integer = Rand.Next(1, 62) ' Gives us 1..61
            Dim c As Char
            If n < 10 Then
                c = ChrW(n + &H30) ' digit
            ElseIf n < 36 Then
                n -= 10
                c = ChrW(AscW("A"c) + n)
            Else
                n -= 10 + 26
                c = ChrW(AscW("a"c) + n)
            End If
            builder.Append(c)
        Next

        Return builder.ToString()
    End Function

    Friend Sub loadKeyCache(ByVal password As String)
        ' Get the cache encryption key(mabKey) from the password
        Dim sha As New SHA256Managed()

        mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(password))

        If File.Exists(msCacheFilename) Then
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(msCacheFilename, FileMode.Open, System.IO.FileAccess.Read)
                Dim rm As New RijndaelManaged()
                Dim cs As CryptoStream

                Try
                    cs = New CryptoStream(fs, rm.CreateDecryptor(mabKey, bytIV), Security.Cryptography.CryptoStreamMode.Read)
                Catch ex As Exception
                    Throw New Exception("Unable to decrypt settings")
                End Try

                Dim rdr As New StreamReader(cs)

                Dim cacheText As String = rdr.ReadToEnd()
                rdr.Close()
                cs.Close()

                Dim keys() As String = Split(cacheText, "$$$" & vbNewLine)

                For ndx As Integer = 0 To keys.Length - 1
                    Dim keyRecord As String = keys(ndx).Trim()

                    If keyRecord.Length > 0 Then
                        Dim fields() As String = Split(keyRecord, vbTab)

                        ' Make sure this is not an old 1 line type key record 
                        If fields.Length > 2 Then
                            Dim email As String = fields(1)
                            gdictPublicKeys.Add(email, keyRecord)
                        End If
                    End If
                Next
            Catch ' Ignore any errors while reading the public key cache
            Finally
                If fs IsNot Nothing Then fs.Close()
            End Try
        End If
    End Sub

    Friend Sub saveKeyCache()
        Dim password = gSettings.setting("Password")
        ' Get the cache encryption key(mabKey) from the password
        Dim sha As New SHA256Managed()

        mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(password))
        Dim fs As New FileStream(msCacheFilename, FileMode.Create, System.IO.FileAccess.Write)
        Dim rm As New RijndaelManaged()
        Dim cs As CryptoStream

        Try
            cs = New CryptoStream(fs, rm.CreateEncryptor(mabKey, Globals.bytIV), Security.Cryptography.CryptoStreamMode.Write)
        Catch ex As Exception
            Throw New Exception("Unable to save encrypted settings in UpdateSettings")
        End Try

        Dim wtr As New StreamWriter(cs)
        Try
            For Each keyRecord As String In gdictPublicKeys.Values
                wtr.Write(keyRecord & "$$$" & vbNewLine)
            Next
            wtr.Close()
            cs.Close()
        Finally
            fs.Close()
        End Try
    End Sub

    Friend Function cachePublicKey(ByVal emailAddress As String) As Boolean
        Try
            Dim www As New com.obvoro.www.Service()

            If gdictPublicKeys.ContainsKey(emailAddress) = False Then
                Dim key As String = www.GetKeyByEmail(emailAddress)
                If key.Length > 0 Then
                    gdictPublicKeys.Add(emailAddress, key)

                    ' If the key is found automatically add the email address to the type ahead
                    If gscEmailAddresses.Contains(emailAddress) = False Then
                        gscEmailAddresses.Add(emailAddress)
                    End If

                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Sub CreatePrivateKey()
        Dim params As New System.Security.Cryptography.CspParameters()
        params.Flags = System.Security.Cryptography.CspProviderFlags.UseMachineKeyStore

        Dim RSAprovider As RSACryptoServiceProvider = New RSACryptoServiceProvider(params)
        Dim privatePublicKeys As String = RSAprovider.ToXmlString(True)
        Globals.gSettings.setting("PrivateKey") = privatePublicKeys
    End Sub

    Friend Sub DeleteSetup()
        Dim settingsFilename As String
        settingsFilename = LocalUserAppDataPath() & "\settings.ini"
        Try
            File.Delete(settingsFilename)
        Catch
        End Try

        ' Delete the key cache file
        Try
            File.Delete(msCacheFilename)
        Catch
        End Try

        ' Delete the type ahead file
        Try
            File.Delete(msTypeAheadFilename)
        Catch
        End Try
    End Sub

    Friend Function IsAutoStarting() As Boolean
        Dim value As String = CType(My.Computer.Registry.GetValue(AUTOSTART_KEY, "DFEncryptionPad", ""), String)
        Return (value.Length <> 0)
    End Function

End Module
