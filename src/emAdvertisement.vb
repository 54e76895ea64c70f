' Loads an ad from a web service, builds a small HTML page from it and shows that page in the
' browser control. LoadAd finds HREF=, AXREF=, SRC= and ALT= in the reply without regard to case,
' writes the page to a numbered temp file and navigates to it. When that load completes, the
' placeholder picture is hidden. When a new window opens, the handler reports a click-through
' using the AxRef value that LoadAd saved.
Imports System.IO


Public Class emAdvertisement
#Region "TMailX Data, Methods and Properties"
    ''' <summary>
    ''' Set by LoadAd and read later by the NewWindow handler.
    ''' </summary>
    Dim msAxRef As String = ""

    Friend Sub LoadAd(ByVal senderID As Integer, ByVal myId As Integer)
        Dim ms As String = ""
        Dim msResp As String
        Dim nPos As Integer

        Dim msHref As String = ""
        Dim msAd As String = ""
        Dim msPixel As String = ""
        Dim msTxt As String = ""

        Dim ThisSvc As New encryptedMail.com.obvoro.www.Service()
        msResp = ThisSvc.getAd(senderID, myId)

        ' Positions are found in this uppercased copy, but values are cut from msResp so their
        ' original case is kept.
        ms = msResp.ToUpper
        nPos = ms.IndexOf("HREF=")
        If nPos >= 0 Then
            ' The offset skips the five characters of HREF= and the one character after them.
            msHref = strip2quote(msResp.Substring(nPos + 6))
        End If

        ' Cleared on every load so an AxRef from the previous ad is never reported.
        msAxRef = ""
        nPos = ms.IndexOf("AXREF=")
        If nPos >= 0 Then
            msAxRef = strip2quote(msResp.Substring(nPos + 7))
        End If

        nPos = ms.IndexOf("SRC=")
        If nPos >= 0 Then
            msAd = strip2quote(msResp.Substring(nPos + 5))
            ' Both strings are moved past the first SRC= so the next search finds a second SRC=
            ' (the pixel). The ALT= search below also starts from this point.
            msResp = msResp.Substring(nPos + 5)
            ms = msResp.ToUpper
            nPos = ms.IndexOf("SRC=")
            If nPos >= 0 Then
                msPixel = strip2quote(msResp.Substring(nPos + 5))
            End If
        End If

        nPos = ms.IndexOf("ALT=")
        If nPos >= 0 Then
            msTxt = strip2quote(msResp.Substring(nPos + 5))
        End If

        ' A page is written only when both an image and a link were found.
        If msAd.Length > 0 AndAlso msHref.Length > 0 Then
            Dim msPage As String = "<body style=""margin-top:0px;margin-left:0px;"" >" &
                             "<a href=""" & attrValue(msHref) & """ target=""_blank""><img ID=""imgAd"" border=""0"" src=""" & attrValue(msAd) & """ title=""" & attrValue(msTxt) & """></a>"
            If msPixel.Length > 0 Then
                msPage &= "<img height=""1"" width=""1"" ID=""img2"" border=""0"" src=""" & attrValue(msPixel) & """>"
            End If
            msPage &= "</body>"

            ' For example, gnCnt 7 gives emAd-000007.htm.
            Dim ofile As String = Globals.msTempFolder & "emAd-" & Globals.gnCnt.ToString("000000") & ".htm"
            gnCnt += 1 : System.IO.File.WriteAllText(ofile, msPage)

            browser.Navigate(ofile)
        End If
    End Sub
    Private Shared Function attrValue(ByVal value As String) As String
        ' Decoding before encoding keeps entities the service already escaped from being escaped
        ' twice, so "&amp;" stays "&amp;" rather than becoming "&amp;amp;".
        Return System.Net.WebUtility.HtmlEncode(System.Net.WebUtility.HtmlDecode(value))
    End Function

    Private Sub browser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles browser.DocumentCompleted
        pictAd.Visible = False
        browser.Top = 0
    End Sub

    Private Sub browser_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles browser.NewWindow
        ' Any failure of the click-through call is swallowed.
        Try
            Dim ThisSvc As New encryptedMail.com.obvoro.www.Service()
            ThisSvc.ClickThru(msAxRef)
        Catch
        End Try
    End Sub

#End Region


End Class
