' STAND-IN for the key web service that src/com/obvoro/www/Reference.vb calls. It is not the
' real service: a small SOAP 1.1 (document/literal) server on this machine with the operations the
' program uses. Public keys are kept in keys.txt in the data folder, one record a line,
' "id TAB address TAB public key XML", so a restart keeps them. Demographics and ad clicks are
' appended to demographics.txt and clicks.txt. The ad part is a plain stand-in: one blank banner.
'
' Usage: mono KeyService.exe [prefix] [data folder]
'        (defaults: http://127.0.0.1:8088/ and the current folder)
Imports System.Net

Module KeyService

    Private ReadOnly SoapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly ServiceNs As XNamespace = "http://www.obvoro.com/"

    Private msPrefix As String
    Private msDataFolder As String
    Private msLastMessage As String = ""

    Sub Main(ByVal args() As String)
        msPrefix = If(args.Length > 0, args(0), "http://127.0.0.1:8088/")
        msDataFolder = If(args.Length > 1, args(1), Directory.GetCurrentDirectory())
        Directory.CreateDirectory(msDataFolder)

        Dim listener As New HttpListener()
        listener.Prefixes.Add(msPrefix)
        listener.Start()
        Console.WriteLine("Key service stand-in listening on " & msPrefix)

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Serve(context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString())
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Serve(ByVal context As HttpListenerContext)
        Dim path As String = context.Request.Url.AbsolutePath

        If context.Request.HttpMethod = "GET" Then
            ' The banner and the tracking pixel of the ad: a blank image.
            If path.StartsWith("/ad/") Then
                Dim png() As Byte = BlankPng()
                context.Response.ContentType = "image/png"
                context.Response.OutputStream.Write(png, 0, png.Length)
            Else
                context.Response.StatusCode = 404
            End If
            Return
        End If

        Dim request As XDocument = XDocument.Load(context.Request.InputStream)
        Dim call_ As XElement = request.Root.Element(SoapNs + "Body").Elements().First()
        Dim results As List(Of XElement) = Invoke(call_.Name.LocalName, call_)

        Dim response As New XElement(ServiceNs + (call_.Name.LocalName & "Response"), results)
        Dim envelope As New XDocument(New XElement(SoapNs + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SoapNs.NamespaceName), New XElement(SoapNs + "Body", response)))

        Dim body() As Byte = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    Private Function Arg(ByVal call_ As XElement, ByVal name As String) As String
        Dim e As XElement = call_.Element(ServiceNs + name)
        Return If(e Is Nothing, "", e.Value)
    End Function

    Private Function Result(ByVal name As String, ByVal value As Object) As XElement
        Return New XElement(ServiceNs + name, value)
    End Function

    Private Function Invoke(ByVal operation As String, ByVal call_ As XElement) As List(Of XElement)
        Dim results As New List(Of XElement)

        Select Case operation
            Case "AddKeyEx"
                Dim msg As String = ""
                results.Add(Result("AddKeyExResult", AddKey(Arg(call_, "email").Trim(), Arg(call_, "publicKey").Trim(), msg)))
                results.Add(Result("msg", msg))
            Case "GetKeyByEmail"
                results.Add(Result("GetKeyByEmailResult", FindKey(Function(fields) String.Equals(fields(1), Arg(call_, "email").Trim(), StringComparison.OrdinalIgnoreCase))))
            Case "GetKeyById"
                results.Add(Result("GetKeyByIdResult", FindKey(Function(fields) fields(0) = Arg(call_, "id").Trim())))
            Case "LastMessage"
                results.Add(Result("LastMessageResult", msLastMessage))
            Case "ExtendedDemographics"
                Record("demographics.txt", String.Join(vbTab, {"ID", "maritalStatus", "ageRange", "incomeLevel", "profession"}.Select(Function(n) Arg(call_, n))))
            Case "ClickThru"
                Record("clicks.txt", Arg(call_, "axRef"))
            Case "getAd"
                results.Add(Result("getAdResult", AdFor(Arg(call_, "customerId"), Arg(call_, "userId"))))
            Case Else
                Throw New InvalidOperationException("Unknown operation " & operation)
        End Select

        Return results
    End Function

    Private ReadOnly Property KeyFile() As String
        Get
            Return Path.Combine(msDataFolder, "keys.txt")
        End Get
    End Property

    Private Function KeyRecords() As String()
        If Not File.Exists(KeyFile) Then Return New String() {}
        Return File.ReadAllLines(KeyFile).Where(Function(line) line.Length > 0).ToArray()
    End Function

    ' The record of the first key that matches, or an empty string.
    Private Function FindKey(ByVal matches As Func(Of String(), Boolean)) As String
        For Each record As String In KeyRecords()
            If matches(Split(record, vbTab)) Then Return record
        Next
        Return ""
    End Function

    ' A new id for a new address; -1 for an address already registered; -99 (and LastMessage)
    ' when the address or the key is missing.
    Private Function AddKey(ByVal email As String, ByVal publicKey As String, ByRef msg As String) As Integer
        If email.Length = 0 OrElse publicKey.Length = 0 Then
            msLastMessage = "An email address and a public key are required."
            msg = msLastMessage
            Return -99
        End If
        If FindKey(Function(fields) String.Equals(fields(1), email, StringComparison.OrdinalIgnoreCase)).Length > 0 Then
            msg = "This email address is already registered."
            Return -1
        End If

        Dim records() As String = KeyRecords()
        Dim newId As Integer = 1 + records.Select(Function(record) CInt(Split(record, vbTab)(0))).DefaultIfEmpty(0).Max()
        File.AppendAllText(KeyFile, newId & vbTab & email & vbTab & publicKey.Replace(vbCr, "").Replace(vbLf, "") & vbLf)
        msg = ""
        Return newId
    End Function

    Private Sub Record(ByVal fileName As String, ByVal line As String)
        File.AppendAllText(Path.Combine(msDataFolder, fileName), line & vbLf)
    End Sub

    ' An ad in the form the program's emAdvertisement.LoadAd parses: HREF, AXREF, the banner's
    ' SRC and ALT, then a second SRC for the tracking pixel.
    Private Function AdFor(ByVal customerId As String, ByVal userId As String) As String
        ' Ads are served to registered users only; anyone else gets no ad.
        If FindKey(Function(fields) fields(0) = userId.Trim()).Length = 0 Then Return ""
        Dim axRef As String = "ad1-" & customerId & "-" & userId
        Return "<a href=""" & msPrefix & "ad/click"" axref=""" & axRef & """><img src=""" & msPrefix & "ad/banner.png"" alt=""encrypted::Mail""></a>" &
               "<img src=""" & msPrefix & "ad/pixel.png?" & axRef & """>"
    End Function

    Private Function BlankPng() As Byte()
        Using bmp As New Drawing.Bitmap(1, 1), ms As New MemoryStream()
            bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

End Module
