Imports System.IO
Imports System.Security.Cryptography
''' <summary>
''' Writes and reads a signed, encrypted message file. Create writes the header and message, Attach
''' adds files, and Close ends the file. Open reads the file back, and ExtractAttachment copies one
''' attachment out.
''' </summary>
Class encrypteMailFile
    ''' <summary>
    ''' Path of the file last created or opened; ExtractAttachment reopens the file by this name.
    ''' </summary>
    Private msFilename As String
    Private mStream As FileStream
    ''' <summary>
    ''' Encrypting stream in Create, Attach and Close, and decrypting stream in Open and
    ''' ExtractAttachment; every segment passes through it after the plain header.
    ''' </summary>
    Private mDataStream As CryptoStream
    ''' <summary>
    ''' SHA-256 of the UTF-16 bytes of passphraseRand &amp; passphrase, so 32 bytes, used as the
    ''' Rijndael key.
    ''' </summary>
    Private mbKey() As Byte
    Private msToAddress As String
    Private msFromAddresses As String
    Private msCCAddresses As String
    Private msBCCAddresses As String
    Private msSubject As String
    ''' <summary>
    ''' After Create, holds the openBody argument, which is never written to the file. After Open,
    ''' holds the sixth segment, which Create fills with instructions.
    ''' </summary>
    Private msOpenBody As String
    Private msMsg As String
    ''' <summary>
    ''' Set only by Open, from the date text that Create writes; empty until then.
    ''' </summary>
    Private msSent As String = ""
    Private sha As New SHA256Managed
    ''' <summary>
    ''' Own key pair from the PrivateKey setting: it signs every written segment and decrypts the
    ''' recipient envelope on reading.
    ''' </summary>
    Private rsaPrivate As RSACryptoServiceProvider = Nothing
    ''' <summary>
    ''' Sender's public key, looked up by Open from the header's sender id; readSegment verifies
    ''' every segment against it.
    ''' </summary>
    Private rsaSender As RSACryptoServiceProvider = Nothing

    ''' <summary>
    ''' Filled by Open from the header; Create writes its senderId argument without setting this
    ''' field.
    ''' </summary>
    Public SenderId As Int32 = 0

    ''' <summary>
    ''' Replaced with a new list on each Open; Attach does not add to it.
    ''' </summary>
    Public AttachmentNames As New List(Of String)


    Public ReadOnly Property Sent() As String
        Get
            Return msSent
        End Get
    End Property
    Public ReadOnly Property Msg() As String
        Get
            Return msMsg
        End Get
    End Property

    Public ReadOnly Property OpenBody() As String
        Get
            Return msOpenBody
        End Get
    End Property

    Public ReadOnly Property Subject() As String
        Get
            Return msSubject
        End Get
    End Property

    Public ReadOnly Property BCCAddresses() As String
        Get
            Return msBCCAddresses
        End Get
    End Property

    Public ReadOnly Property CCAddresses() As String
        Get
            Return msCCAddresses
        End Get
    End Property

    Public ReadOnly Property FromAddresses() As String
        Get
            Return msFromAddresses
        End Get
    End Property

    Public ReadOnly Property ToAddress() As String
        Get
            Return msToAddress
        End Get
    End Property

    ''' <summary>
    ''' Writes the tab+"$$$" segment that readers treat as the end of the attachment list.
    ''' FlushFinalBlock then pads and writes the last cipher block; without it the tail of the data
    ''' would be lost. Must follow Create and any Attach calls.
    ''' </summary>
    Public Sub Close()
        writeSegment(mDataStream, vbTab & "$$$")
        mDataStream.FlushFinalBlock()
        mStream.Close()
    End Sub

    ''' <summary>
    ''' Appends two segments to the encrypted stream: the file's name without its directory, then
    ''' its whole content. Call after Create and before Close.
    ''' </summary>
    Public Sub Attach(ByVal filename As String)
        Dim fd As FileStream
        Dim nFileLen As Int32
        Dim pBuf() As Byte
        Dim nLen As Int64

        '  temporary limit to 10MB
        fd = New FileStream(filename, FileMode.Open)
        nLen = fd.Length
        ' 1024*1024*10 = 10485760 bytes, so a file of 10485761 bytes or more throws before
        ' anything is written.
        If nLen > (1024 * 1024 * 10) Then
            fd.Close()
            Throw New ExceptionDorteFenMailFile("File is too large to attach.", filename)
        End If

        ' The name is written only for a file that is attached, so each name has its data.
        writeSegment(mDataStream, Path.GetFileName(filename))

        ' The size check above keeps the length well inside Int32.
        nFileLen = CInt(nLen)
        ReDim pBuf(nFileLen - 1)
        fd.Read(pBuf, 0, nFileLen)
        fd.Close()
        writeSegment(mDataStream, pBuf)

    End Sub


    ''' <summary>
    ''' Writes the plain header, the optional RSA envelope, then the encrypted random prefix and
    ''' eight signed segments. The stream stays open for Attach and Close.
    ''' </summary>
    Public Sub Create(ByVal filename As String, ByVal senderId As Int32, ByVal passPhrase As String, ByVal recipKey As String, ByVal toAddress As String, ByVal fromAddresses As String, ByVal ccAddresses As String, ByVal bccAddresses As String, ByVal subject As String, ByVal instructions As String, ByVal openBody As String, ByVal msg As String, ByVal advertiserId As Int32)

        Dim advertiserIdBytes() As Byte
        Dim senderIdBytes() As Byte
        Dim headerBytes() As Byte
        Dim passphraseRand As String = ""
        Dim optionalFlags As Byte = 0
        Dim optionByte() As Byte

        rsaPrivate = New RSACryptoServiceProvider
        rsaPrivate.FromXmlString(gSettings.setting("PrivateKey"))

        Dim rsaRecipient As RSACryptoServiceProvider = Nothing
        ' An empty recipKey means no envelope: option byte 0 stays 0 and the key comes from
        ' passPhrase alone.
        If (recipKey.Length > 0) Then
            Dim params As New System.Security.Cryptography.CspParameters
            params.Flags = CspProviderFlags.UseMachineKeyStore
            rsaRecipient = New RSACryptoServiceProvider(params)
            rsaRecipient.FromXmlString(recipKey)
        Else
            rsaRecipient = Nothing
        End If

        msToAddress = toAddress
        msFromAddresses = fromAddresses
        msCCAddresses = ccAddresses
        msBCCAddresses = bccAddresses
        msSubject = subject
        msOpenBody = openBody
        msMsg = msg

        Dim sha As New SHA256Managed

        msFilename = filename

        mStream = New FileStream(filename, FileMode.Create)
        ' The header is "EM1" followed by byte 26; Open and ExtractAttachment check it byte for
        ' byte.
        headerBytes = New Byte(2) {}

        headerBytes(0) = CByte(AscW("E"))
        headerBytes(1) = CByte(AscW("M"))
        headerBytes(2) = CByte(AscW("1"))
        mStream.Write(headerBytes, 0, headerBytes.Length)
        mStream.WriteByte(26)
        ' BitConverter uses the machine's byte order, so these Int32 fields read back correctly on
        ' a machine with the same order.
        advertiserIdBytes = BitConverter.GetBytes(advertiserId)
        mStream.Write(advertiserIdBytes, 0, advertiserIdBytes.Length)

        senderIdBytes = BitConverter.GetBytes(senderId)
        mStream.Write(senderIdBytes, 0, senderIdBytes.Length)

        ' Eight option bytes; only byte 0 is used, with 1 marking that an RSA envelope follows.
        optionByte = New Byte(7) {}
        optionByte(0) = 0
        optionByte(1) = 0
        optionByte(2) = 0
        optionByte(3) = 0
        optionByte(4) = 0
        optionByte(5) = 0
        optionByte(6) = 0
        optionByte(7) = 0

        ' if we have a public key lets add it in
        If Not rsaRecipient Is Nothing Then
            optionByte(0) = 1
        End If

        mStream.Write(optionByte, 0, optionByte.Length)


        If Not rsaRecipient Is Nothing Then
            ' The random string is encrypted with the recipient's public key using PKCS#1 v1.5
            ' padding, since fOAEP is False. It is stored as an Int32 length followed by the
            ' bytes; for example, a 1024-bit key gives a 128-byte block.
            passphraseRand = generateRandomString()
            Dim bytRecipPassphraseRand() As Byte = rsaRecipient.Encrypt(System.Text.ASCIIEncoding.Unicode.GetBytes(passphraseRand), False)
            Dim segmentLen As Int32 = bytRecipPassphraseRand.Length
            Dim bytSegmentLen() As Byte = BitConverter.GetBytes(segmentLen)
            mStream.Write(bytSegmentLen, 0, bytSegmentLen.Length)
            mStream.Write(bytRecipPassphraseRand, 0, bytRecipPassphraseRand.Length)
        End If
        mStream.Flush()

        ' Create a new Rijndael object.
        Dim crypto As New RijndaelManaged

        ' Both sides derive the key this way: SHA-256 yields 32 bytes, so Rijndael runs with a
        ' 256-bit key and the shared bytIV. With no envelope, passphraseRand is "" and only
        ' passPhrase counts.
        mbKey = sha.ComputeHash(System.Text.ASCIIEncoding.Unicode.GetBytes(passphraseRand & passPhrase))

        ' Create a CryptoStream used to write encrypted bytes to the file stream.

        Try
            ' From here on every write is encrypted; a failure building the encryptor surfaces as
            ' ExceptionDorteFenMailFile.
            mDataStream = New CryptoStream(mStream, crypto.CreateEncryptor(mbKey, bytIV), CryptoStreamMode.Write)
        Catch eex As Exception
            Throw New ExceptionDorteFenMailFile("Unable to create encrypted stream in CreateDataStream", msFilename)
        End Try

        ' File Header
        Dim randomLength As Int32
        ' randomLength ends up 5, so six bytes 0,1,2,3,4,0 are written. Open and ExtractAttachment
        ' read exactly six bytes, so this length must match theirs.
        randomLength = Rand.Next(5, 20)
        randomLength = 5
        Dim bytRandom() As Byte
        ReDim bytRandom(randomLength)
        Dim idx As Int32
        For idx = 0 To randomLength - 1
            bytRandom(idx) = CByte(idx)
        Next
        bytRandom(randomLength) = 0

        mDataStream.Write(bytRandom, 0, randomLength + 1)
        Dim strDate As String
        ' Date text in the current culture's format; Open reads it back as Sent.
        strDate = Now().ToString()
        ' Segments are written in the order the readers expect: to, from, cc, bcc, subject,
        ' instructions, date, message.
        writeSegment(mDataStream, msToAddress)
        writeSegment(mDataStream, msFromAddresses)
        writeSegment(mDataStream, msCCAddresses)
        writeSegment(mDataStream, msBCCAddresses)
        writeSegment(mDataStream, msSubject)
        writeSegment(mDataStream, instructions)
        writeSegment(mDataStream, strDate)
        writeSegment(mDataStream, msMsg)

    End Sub


    ''' <summary>
    ''' Reads the header and recovers the key, then reads and verifies every segment, keeping the
    ''' texts and the attachment names. Attachment contents are read only to move past them.
    ''' </summary>
    Public Sub Open(ByVal filename As String, ByVal passphrase As String)
        msFilename = filename
        Dim headerBytes() As Byte
        Dim advertiserIdBytes() As Byte
        Dim senderIdBytes() As Byte

        Dim optionByte() As Byte

        Dim passphraseRand As String = ""


        ' Reuses rsaPrivate when this instance created the file; otherwise loads it from the
        ' PrivateKey setting.
        If rsaPrivate Is Nothing Then
            Dim params As New System.Security.Cryptography.CspParameters
            params.Flags = CspProviderFlags.UseMachineKeyStore
            rsaPrivate = New RSACryptoServiceProvider(params)
            rsaPrivate.FromXmlString(gSettings.setting("PrivateKey"))
        End If
        mStream = New FileStream(msFilename, FileMode.Open, FileAccess.Read)

        ' The file is closed on every path, also when a wrong phrase or a bad file throws.
        Try
            ' Only the first four bytes are read into this buffer.
            headerBytes = New Byte(10) {}
            mStream.Read(headerBytes, 0, 4)
            If Not (headerBytes(0) = CByte(AscW("E")) AndAlso headerBytes(1) = CByte(AscW("M")) AndAlso headerBytes(2) = CByte(AscW("1")) AndAlso headerBytes(3) = 26) Then
                Throw New ExceptionDorteFenMailFile("Not a DorteFen Mail File", filename)
            End If


            advertiserIdBytes = New Byte(3) {}
            mStream.Read(advertiserIdBytes, 0, 4)

            senderIdBytes = New Byte(3) {}
            mStream.Read(senderIdBytes, 0, 4)
            Me.SenderId = BitConverter.ToInt32(senderIdBytes, 0)

            ' Must come before any segment read, because readSegment verifies with rsaSender.
            rsaSender = PublicKeyManager.GetKey(Me.SenderId)

            Dim advertiserId As Int32

            optionByte = New Byte(7) {}

            optionByte(0) = 0
            optionByte(1) = 0
            optionByte(2) = 0
            optionByte(3) = 0
            optionByte(4) = 0
            optionByte(5) = 0
            optionByte(6) = 0
            optionByte(7) = 0

            mStream.Read(optionByte, 0, optionByte.Length)

            ' Any nonzero byte 0 means an envelope follows: an Int32 length, then the RSA block,
            ' which the own private key decrypts back to the random string.
            If Not optionByte(0) = 0 Then
                ' if the first option is 1 then perform PKI decrypt
                Dim pBuf() As Byte
                Dim len As Int32
                Dim pRBuf() As Byte

                pBuf = New Byte(3) {}

                mStream.Read(pBuf, 0, 4)
                len = BitConverter.ToInt32(pBuf, 0)

                ' ReDim with len - 1 sizes the buffer to exactly len bytes.
                ReDim pRBuf(len - 1)
                mStream.Read(pRBuf, 0, len)

                pBuf = rsaPrivate.Decrypt(pRBuf, False)

                passphraseRand = System.Text.ASCIIEncoding.Unicode.GetString(pBuf)
                '  if the first option is set, extract the length then decode phrasephraseRand
            End If


            ' Decoded here but not used further.
            advertiserId = BitConverter.ToInt32(advertiserIdBytes, 0)

            Dim sha As New SHA256Managed
            ' Same derivation as Create; a wrong passphrase gives a different key, and the segment
            ' reads below then fail.
            mbKey = sha.ComputeHash(System.Text.ASCIIEncoding.Unicode.GetBytes(passphraseRand & passphrase))

            Dim crypto As New RijndaelManaged

            Try
                ' Create a CryptoStream used to read decrypted bytes from the file stream.
                mDataStream = New CryptoStream(mStream, crypto.CreateDecryptor(mbKey, bytIV), CryptoStreamMode.Read)
            Catch eex As Exception
                Throw New ExceptionDorteFenMailFile("Unable to create encrypted stream in CreateDataStream", msFilename)
            End Try


            Dim bytRandom() As Byte
            Dim nextElement As String
            Dim attachmentData() As Byte
            bytRandom = New Byte(5) {}

            ' Skips the six-byte random prefix written by Create.
            mDataStream.Read(bytRandom, 0, 6)
            msToAddress = readStringSegment(mDataStream)
            msFromAddresses = readStringSegment(mDataStream)
            msCCAddresses = readStringSegment(mDataStream)
            msBCCAddresses = readStringSegment(mDataStream)
            msSubject = readStringSegment(mDataStream)
            ' The sixth segment holds what Create wrote as instructions.
            msOpenBody = readStringSegment(mDataStream)
            msSent = readStringSegment(mDataStream)
            msMsg = readStringSegment(mDataStream)
            AttachmentNames = New List(Of String)

            ' Each pass reads a name and then its data segment, until the tab+"$$$" terminator
            ' written by Close; the data is verified and then dropped.
            While True
                nextElement = readStringSegment(mDataStream)
                If nextElement = vbTab & "$$$" Then
                    Exit While
                End If
                AttachmentNames.Add(nextElement)
                attachmentData = readSegment(mDataStream)
            End While

            mDataStream.Close()
        Finally
            mStream.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Must follow Open on the same instance, which sets msFilename, rsaPrivate and rsaSender.
    ''' Rereads the file, skips the message segments, and writes to filename the data of each
    ''' attachment whose name matches ignoring case. Returns whether any attachment matched.
    ''' </summary>
    Public Function ExtractAttachment(ByVal attachmentName As String, ByVal filename As String, ByVal passphrase As String) As Boolean
        mStream = New FileStream(msFilename, FileMode.Open)

        Dim headerBytes() As Byte
        Dim advertiserIdBytes() As Byte
        Dim senderIdBytes() As Byte

        headerBytes = New Byte(3) {}
        mStream.Read(headerBytes, 0, 4)
        If Not (headerBytes(0) = CByte(AscW("E")) AndAlso headerBytes(1) = CByte(AscW("M")) AndAlso headerBytes(2) = CByte(AscW("1")) AndAlso headerBytes(3) = 26) Then
            Throw New ExceptionDorteFenMailFile("Not a DorteFen Mail File", filename)
        End If


        advertiserIdBytes = New Byte(3) {}
        mStream.Read(advertiserIdBytes, 0, 4)

        senderIdBytes = New Byte(3) {}
        mStream.Read(senderIdBytes, 0, 4)

        ' Get option bytes

        Dim passphraseRand As String = ""

        Dim optionByte() As Byte
        optionByte = New Byte(7) {}

        optionByte(0) = 0
        optionByte(1) = 0
        optionByte(2) = 0
        optionByte(3) = 0
        optionByte(4) = 0
        optionByte(5) = 0
        optionByte(6) = 0
        optionByte(7) = 0

        mStream.Read(optionByte, 0, optionByte.Length)

        If Not optionByte(0) = 0 Then
            ' if the first option is 1 then perform PKI decrypt
            Dim pBuf() As Byte
            Dim len As Int32
            Dim pRBuf() As Byte

            pBuf = New Byte(3) {}

            mStream.Read(pBuf, 0, 4)
            len = BitConverter.ToInt32(pBuf, 0)

            ReDim pRBuf(len - 1)
            mStream.Read(pRBuf, 0, len)

            pBuf = rsaPrivate.Decrypt(pRBuf, False)

            passphraseRand = System.Text.ASCIIEncoding.Unicode.GetString(pBuf)
            '  if the first option is set, extract the length then decode phrasephraseRand
        End If


        Dim sha As New SHA256Managed
        mbKey = sha.ComputeHash(System.Text.ASCIIEncoding.Unicode.GetBytes(passphraseRand & passphrase))

        Dim crypto As New RijndaelManaged
        Try
            ' Create a CryptoStream used to read decrypted bytes from the file stream.
            mDataStream = New CryptoStream(mStream, crypto.CreateDecryptor(mbKey, bytIV), CryptoStreamMode.Read)
        Catch eex As Exception
            Throw New ExceptionDorteFenMailFile("Unable to create encrypted stream in CreateDataStream", msFilename)
        End Try
        Try

            Dim bytRandom() As Byte
            Dim nextElement As String
            Dim attachmentData() As Byte
            bytRandom = New Byte(5) {}

            mDataStream.Read(bytRandom, 0, 6)
            ' The eight message segments are read and discarded to reach the attachments, and each
            ' one is still verified.
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)
            nextElement = readStringSegment(mDataStream)

            Dim foundAttachment As Boolean = False
            While True
                nextElement = readStringSegment(mDataStream)
                ' Stops at the terminator or at an empty name.
                If nextElement = vbTab & "$$$" Or nextElement.Length = 0 Then
                    Exit While
                End If
                ' With duplicate names, each match rewrites filename, so the last match wins.
                If nextElement.ToLower() = attachmentName.ToLower() Then
                    Dim fd As FileStream

                    attachmentData = readSegment(mDataStream)
                    fd = New FileStream(filename, FileMode.Create)
                    fd.Write(attachmentData, 0, attachmentData.Length)
                    fd.Close()
                    foundAttachment = True
                Else
                    ' The data segment must be read even when skipped, so that the next name can
                    ' be reached.
                    attachmentData = readSegment(mDataStream)
                End If
            End While
            Return foundAttachment
        Finally
            mDataStream.Close()
            mStream.Close()
        End Try

    End Function

    ''' <summary>
    ''' Strings are stored as UTF-16 bytes; readStringSegment reverses this.
    ''' </summary>
    Public Sub writeSegment(ByVal fd As System.IO.Stream, ByVal s As String)
        Dim data As Byte()
        data = System.Text.Encoding.Unicode.GetBytes(s)
        writeSegment(fd, data)
    End Sub
    Public Function readStringSegment(ByVal fd As System.IO.Stream) As String
        Dim data As Byte()
        data = readSegment(fd)
        Return System.Text.Encoding.Unicode.GetString(data)
    End Function

    ''' <summary>
    ''' Reads one segment laid out by writeSegment and returns its data only if the signature checks
    ''' out against rsaSender.
    ''' </summary>
    Public Function readSegment(ByVal fd As System.IO.Stream) As Byte()
        Try
            Dim lengthBytes() As Byte
            lengthBytes = New Byte(3) {}
            fd.Read(lengthBytes, 0, 4)
            Dim dataLen As Int32
            dataLen = System.BitConverter.ToInt32(lengthBytes, 0)
            Dim bytData() As Byte

            ' For dataLen 0, ReDim(-1) gives an empty array and the read is skipped; a negative
            ' length throws and is wrapped below.
            ReDim bytData(dataLen - 1)

            If dataLen > 0 Then

                Dim nLen As Int32
                nLen = fd.Read(bytData, 0, dataLen)
                ' A short read means the stream ended before the stated length.
                If (nLen <> dataLen) Then
                    Throw New ExceptionDorteFenMailFile("Invalid segment length in DorteFenFile", msFilename)
                End If


            End If


            ' SHA-1 of the data, checked through VerifyHash against the signature that follows it.
            Dim hashCodeCalc As New SHA1Managed
            Dim hashCodeCipher() As Byte
            hashCodeCipher = hashCodeCalc.ComputeHash(bytData)

            lengthBytes = New Byte(3) {}
            fd.Read(lengthBytes, 0, 4)
            Dim dataSigLen As Int32
            dataSigLen = BitConverter.ToInt32(lengthBytes, 0)

            Dim signature(dataSigLen - 1) As Byte
            fd.Read(signature, 0, dataSigLen)
            Try

                ' A False result and any exception from verifying both become
                ' EmExceptionSignatureViolated.
                If rsaSender.VerifyHash(hashCodeCipher, CryptoConfig.MapNameToOID("SHA1"), signature) Then
                    Return bytData
                Else
                    Throw New EmExceptionSignatureViolated
                End If

            Catch exSig As Exception
                Throw New EmExceptionSignatureViolated

            End Try

        Catch exSig As EmExceptionSignatureViolated
            ' This Catch must come before the general one so that signature failures pass through
            ' unwrapped; every other error becomes ExceptionDorteFenMailFile.
            Throw
        Catch ex As Exception
            Throw New ExceptionDorteFenMailFile("Exception in ReadSegment in encrypted::File", msFilename)
        End Try
    End Function

    ''' <summary>
    ''' The layout is an Int32 data length, the data, an Int32 signature length, then the signature.
    ''' For example, "Hi" gives 4 UTF-16 bytes and, with a 1024-bit key, a 128-byte signature:
    ''' 4+4+4+128 = 140 bytes.
    ''' </summary>
    Public Sub writeSegment(ByVal fd As System.IO.Stream, ByVal b() As Byte)
        Dim lengthBytes As Byte()
        Dim signatureLengthBytes As Byte()
        Dim hashCode() As Byte
        Dim signature() As Byte

        Dim hashCodeCalc As New SHA1Managed
        hashCode = hashCodeCalc.ComputeHash(b)
        ' Needs rsaPrivate, so Create must run before any write.
        signature = rsaPrivate.SignHash(hashCode, CryptoConfig.MapNameToOID("SHA1"))

        lengthBytes = BitConverter.GetBytes(b.Length)
        fd.Write(lengthBytes, 0, 4)
        fd.Write(b, 0, b.Length)

        signatureLengthBytes = BitConverter.GetBytes(signature.Length)
        fd.Write(signatureLengthBytes, 0, 4)
        fd.Write(signature, 0, signature.Length)

    End Sub

End Class
