Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography


''' <summary>
''' Plain name and address pair; the settings file stores each contact as name, tab, address.
''' </summary>
Class EmailContact
    Public Name As String
    Public EmailAddress As String

    Sub New(ByVal n As String, ByVal e As String)
        Me.Name = n
        Me.EmailAddress = e
    End Sub

    ' The "Name [address]" form that the address lists show and the Send code parses.
    Public Overrides Function ToString() As String
        Return Name & " [" & EmailAddress & "]"
    End Function
End Class


' Manages the application settings loading and saving
Class cSettings

    ''' <summary>
    ''' Path that UpdateSettings writes to; the constructor sets it and ReadOldFormat sets it again.
    ''' </summary>
    Private msFilename As String = Nothing
    ''' <summary>
    ''' StringDictionary keys are case-insensitive and are stored lowercased, so setting names are
    ''' written back to the file in lowercase.
    ''' </summary>
    Private mDict As New StringDictionary
    ''' <summary>
    ''' 32-byte SHA-256 digest of the passphrase, used directly as the AES key for both reading and
    ''' writing the file.
    ''' </summary>
    Private mabKey() As Byte
    ''' <summary>
    ''' Keyed by contact name, so the indexer walks contacts in sorted name order and no two
    ''' contacts can share a name.
    ''' </summary>
    Private mContacts As New SortedList(Of String, EmailContact)

    Sub Dump()
        For Each key As String In mDict.Keys
        Next
    End Sub

    ReadOnly Property filename() As String
        Get
            Return msFilename
        End Get
    End Property

    ''' <summary>
    ''' ix counts positions in sorted name order, from 0 to NumberOfContacts - 1; for example,
    ''' adding "Bob" then "Ann" puts Ann at 0 and Bob at 1.
    ''' </summary>
    Default ReadOnly Property Contacts(ByVal ix As Integer) As EmailContact
        Get
            Return mContacts(mContacts.Keys(ix))
        End Get
    End Property

    Function NumberOfContacts() As Integer
        Return mContacts.Count
    End Function

    Sub ClearContacts()
        mContacts.Clear()
    End Sub

    Sub AddContact(ByVal name As String, ByVal email As String)
        ' SortedList.Add throws ArgumentException when a contact with this name is already
        ' present.
        mContacts.Add(name, New EmailContact(name, email))
    End Sub

    ''' <summary>
    ''' Reading a missing key gives an empty string rather than Nothing; assigning either overwrites
    ''' the key or adds it.
    ''' </summary>
    Property setting(ByVal key As String) As String
        Get
            If mDict.ContainsKey(key) Then
                Return mDict(key)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            If mDict.ContainsKey(key) Then
                mDict(key) = value
            Else
                mDict.Add(key, value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the in-memory key changes; nothing is re-encrypted until UpdateSettings is next called.
    ''' </summary>
    Sub SetPassword(ByVal passPhrase As String)
        ' Get the encryption key from the password
        Dim sha As New SHA256Managed()

        mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(passPhrase))
    End Sub

    Sub UpdateSettings()
        ' FileMode.Create truncates any existing file, so each save rewrites the whole file.
        Dim fs As New FileStream(msFilename, FileMode.Create, System.IO.FileAccess.Write)
        Dim rm As New RijndaelManaged()
        Dim cs As CryptoStream

        Try
            cs = New CryptoStream(fs, rm.CreateEncryptor(mabKey, Globals.bytIV), Security.Cryptography.CryptoStreamMode.Write)
        Catch ex As Exception
            Throw New Exception("Unable to save encrypted settings in UpdateSettings")
        End Try

        Dim wtr As New StreamWriter(cs)

        Try
            ' The layout is one key=value line per setting, then "*", then one name-tab-address
            ' line per contact; the readers expect this order.
            For Each settingName As String In mDict.Keys
                Dim settingValue As String

                settingValue = mDict(settingName)
                wtr.WriteLine(settingName & "=" & settingValue)
            Next

            ' Seperator (decryption code in constructor depend on this being here)
            wtr.WriteLine("*")

            ' Save the contacts
            For Each contact As EmailContact In mContacts.Values
                wtr.WriteLine(contact.Name & vbTab & contact.EmailAddress)
            Next

            ' Closing the writer also closes the CryptoStream beneath it, which writes the final
            ' padded block; fs is closed in Finally even if writing fails.
            wtr.Close()
            cs.Close()
        Finally
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Derives the key, then loads the encrypted file if it exists; a missing file leaves the
    ''' settings and contacts empty.
    ''' </summary>
    Sub New(ByVal Filename As String, ByVal passphrase As String)

        ' Get the encryption key from the password
        Dim sha As New SHA256Managed()

        msFilename = Filename
        mabKey = sha.ComputeHash(Encoding.Unicode.GetBytes(passphrase))
        If System.IO.File.Exists(msFilename) Then
            Dim fs As FileStream = Nothing
            Try
                fs = New FileStream(msFilename, FileMode.Open, System.IO.FileAccess.Read)
                Dim rm As New RijndaelManaged()
                Dim cs As CryptoStream

                Try
                    ' A wrong key usually shows up later, as a padding error while reading, rather
                    ' than here.
                    cs = New CryptoStream(fs, rm.CreateDecryptor(mabKey, Globals.bytIV), Security.Cryptography.CryptoStreamMode.Read)
                Catch ex As Exception
                    Throw New Exception("Unable to decrypt settings")
                End Try

                Dim rdr As New StreamReader(cs)

                Do Until rdr.EndOfStream
                    Dim s As String = rdr.ReadLine()
                    Dim ix As Integer

                    If s = "*" Then
                        ' Get the contacts
                        Do Until rdr.EndOfStream
                            s = rdr.ReadLine()
                            Dim fields() As String

                            ' A contact line without a tab yields a single field, so fields(1)
                            ' throws and the outer Catch takes over.
                            fields = Split(s, vbTab)
                            AddContact(fields(0), fields(1))
                        Loop
                        Exit Do
                    End If

                    ' ix > 0 skips lines with no "=" and lines starting with "="; only the first
                    ' "=" splits, so "server=a=b" gives key "server" and value "a=b".
                    ix = s.IndexOf("="c)
                    If ix > 0 Then
                        Dim key As String = s.Substring(0, ix)
                        Dim value As String = s.Substring(ix + 1)

                        ' A duplicate key makes Add throw, which also leads into the fallback
                        ' below.
                        mDict.Add(key, value)
                    End If
                Loop
                rdr.Close()
                cs.Close()
                fs.Close()
            Catch
                ' The file stays closed for the fallback and for a later UpdateSettings.
                If fs IsNot Nothing Then fs.Close()
                ' Attempt setting decryption
                Try
                    ' After any read or decryption failure, the file is retried as plaintext; if
                    ' its stored Password matches the passphrase, it is saved again in encrypted
                    ' form. Errors here are swallowed, and whatever was already loaded is kept.
                    ReadOldFormat(msFilename)
                    If mDict("Password") = passphrase Then UpdateSettings()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the same line layout as the constructor but unencrypted, adding to the settings and
    ''' contacts already held.
    ''' </summary>
    Sub ReadOldFormat(ByVal Filename As String)
        msFilename = Filename

        If System.IO.File.Exists(msFilename) Then
            Using rdr As New StreamReader(msFilename)

                Do Until rdr.EndOfStream
                    Dim s As String = rdr.ReadLine()
                    Dim ix As Integer

                    If s = "*" Then
                        ' Contacts follow; read them as the constructor does
                        Do Until rdr.EndOfStream
                            Dim fields() As String = Split(rdr.ReadLine(), vbTab)
                            AddContact(fields(0), fields(1))
                        Loop
                        Exit Do
                    End If

                    ix = s.IndexOf("="c)
                    If ix > 0 Then
                        Dim key As String = s.Substring(0, ix)
                        Dim value As String = s.Substring(ix + 1)

                        mDict.Add(key, value)
                    End If
                Loop

            End Using
        End If

    End Sub

End Class
