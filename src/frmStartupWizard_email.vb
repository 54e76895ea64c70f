' Collects the user's email address, gender, country and postal code on one startup-wizard page.
' It then registers a newly generated RSA public key with a remote web service. On success it
' stores the returned sender id, the profile fields and the matching private key in the global
' settings. The Load handler fills the country list and prefills the address, while btnNext_Click
' validates the fields in a fixed order, calls AddKeyEx and then shows the thank-you form. The
' form reports its outcome through DialogResult, using Retry for going back and Cancel for
' finishing or quitting, and shares state with the rest of the program only through gSettings,
' gSenderId, gsWizSuggestedEmail and gbWizardComplete.
Option Strict Off
Imports System.Security.Cryptography
''' <summary>
''' Declares no fields of its own, so everything that must outlive the form is written to the
''' globals before it closes.
''' </summary>
Public Class frmStartupWizard_email

    ''' <summary>
    ''' Runs once when the form is loaded: it populates cboCountry first, then chooses where the
    ''' address prefill comes from.
    ''' </summary>
    Private Sub frmStartupWizard_email_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sEmail As String

        ' Each item is a comboCode pairing a three-digit code string with a display name.
        ' btnNext_Click reads back only the code, so the code is what ends up in the Country
        ' setting and in the server call. Entries are appended in exactly this order.
        With cboCountry.Items
            'Tried to use alphabetical order, but Microsoft products list the US at the top out of habit
            .Add(New comboCode("840", "United States"))
            .Add(New comboCode("004", "Afghanistan"))
            .Add(New comboCode("008", "Albania"))
            .Add(New comboCode("010", "Antarctica"))
            .Add(New comboCode("012", "Algeria"))
            .Add(New comboCode("016", "American Samoa"))
            .Add(New comboCode("020", "Andorra"))
            .Add(New comboCode("024", "Angola"))
            .Add(New comboCode("028", "Antigua and Barbuda"))
            .Add(New comboCode("031", "Azerbaijan"))
            .Add(New comboCode("032", "Argentina"))
            .Add(New comboCode("036", "Australia"))
            .Add(New comboCode("040", "Austria"))
            .Add(New comboCode("044", "Bahamas"))
            .Add(New comboCode("048", "Bahrain"))
            .Add(New comboCode("050", "Bangladesh"))
            .Add(New comboCode("051", "Armenia"))
            .Add(New comboCode("052", "Barbados"))
            .Add(New comboCode("056", "Belgium"))
            .Add(New comboCode("060", "Bermuda"))
            .Add(New comboCode("064", "Bhutan"))
            .Add(New comboCode("068", "Bolivia"))
            .Add(New comboCode("070", "Bosnia and Herzegovina"))
            .Add(New comboCode("072", "Botswana"))
            .Add(New comboCode("074", "Bouvet Island"))
            .Add(New comboCode("076", "Brazil"))
            .Add(New comboCode("084", "Belize"))
            .Add(New comboCode("086", "British Indian Ocean Territory"))
            .Add(New comboCode("096", "Brunei Darussalam"))
            .Add(New comboCode("100", "Bulgaria"))
            .Add(New comboCode("104", "Myanmar"))
            .Add(New comboCode("108", "Burundi"))
            .Add(New comboCode("112", "Belarus"))
            .Add(New comboCode("116", "Cambodia"))
            .Add(New comboCode("120", "Cameroon"))
            .Add(New comboCode("124", "Canada"))
            .Add(New comboCode("132", "Cape Verde"))
            .Add(New comboCode("136", "Cayman Islands"))
            .Add(New comboCode("140", "Central African Republic"))
            .Add(New comboCode("144", "Sri Lanka"))
            .Add(New comboCode("148", "Chad"))
            .Add(New comboCode("152", "Chile"))
            .Add(New comboCode("156", "China"))
            .Add(New comboCode("158", "Taiwan, Province of China"))
            .Add(New comboCode("162", "Christmas Island"))
            .Add(New comboCode("166", "Cocos (Keeling) Islands"))
            .Add(New comboCode("170", "Colombia"))
            .Add(New comboCode("174", "Comoros"))
            .Add(New comboCode("175", "Mayotte"))
            .Add(New comboCode("178", "Congo"))
            .Add(New comboCode("180", "Congo, the Democratic Republic of the"))
            .Add(New comboCode("184", "Cook Islands"))
            .Add(New comboCode("188", "Costa Rica"))
            .Add(New comboCode("191", "Croatia"))
            .Add(New comboCode("192", "Cuba"))
            .Add(New comboCode("196", "Cyprus"))
            .Add(New comboCode("203", "Czech Republic"))
            .Add(New comboCode("204", "Benin"))
            .Add(New comboCode("208", "Denmark"))
            .Add(New comboCode("212", "Dominica"))
            .Add(New comboCode("214", "Dominican Republic"))
            .Add(New comboCode("218", "Ecuador"))
            ' This entry and a few later ones sit out of numeric code order. Nothing here searches
            ' the list by code, so only the display position is affected.
            .Add(New comboCode("818", "Egypt"))
            .Add(New comboCode("222", "El Salvador"))
            .Add(New comboCode("226", "Equatorial Guinea"))
            .Add(New comboCode("231", "Ethiopia"))
            .Add(New comboCode("232", "Eritrea"))
            .Add(New comboCode("233", "Estonia"))
            .Add(New comboCode("234", "Faroe Islands"))
            .Add(New comboCode("238", "Falkland Islands (Malvinas)"))
            .Add(New comboCode("239", "South Georgia and the South Sandwich Islands"))
            .Add(New comboCode("242", "Fiji"))
            .Add(New comboCode("246", "Finland"))
            .Add(New comboCode("248", "Åland Islands"))
            .Add(New comboCode("250", "France"))
            .Add(New comboCode("254", "French Guiana"))
            .Add(New comboCode("258", "French Polynesia"))
            .Add(New comboCode("260", "French Southern Territories"))
            .Add(New comboCode("262", "Djibouti"))
            .Add(New comboCode("266", "Gabon"))
            .Add(New comboCode("268", "Georgia"))
            .Add(New comboCode("270", "Gambia"))
            .Add(New comboCode("275", "Palestinian Territory, Occupied"))
            .Add(New comboCode("276", "Germany"))
            .Add(New comboCode("288", "Ghana"))
            .Add(New comboCode("292", "Gibraltar"))
            .Add(New comboCode("296", "Kiribati"))
            .Add(New comboCode("300", "Greece"))
            .Add(New comboCode("304", "Greenland"))
            .Add(New comboCode("308", "Grenada"))
            .Add(New comboCode("312", "Guadeloupe"))
            .Add(New comboCode("316", "Guam"))
            .Add(New comboCode("320", "Guatemala"))
            .Add(New comboCode("324", "Guinea"))
            .Add(New comboCode("328", "Guyana"))
            .Add(New comboCode("332", "Haiti"))
            .Add(New comboCode("334", "Heard Island and McDonald Islands"))
            .Add(New comboCode("336", "Holy See (Vatican City State)"))
            .Add(New comboCode("340", "Honduras"))
            .Add(New comboCode("344", "Hong Kong"))
            .Add(New comboCode("348", "Hungary"))
            .Add(New comboCode("352", "Iceland"))
            .Add(New comboCode("356", "India"))
            .Add(New comboCode("360", "Indonesia"))
            .Add(New comboCode("364", "Iran, Islamic Republic of"))
            .Add(New comboCode("368", "Iraq"))
            .Add(New comboCode("372", "Ireland"))
            .Add(New comboCode("376", "Israel"))
            .Add(New comboCode("380", "Italy"))
            .Add(New comboCode("384", "Côte d'Ivoire"))
            .Add(New comboCode("388", "Jamaica"))
            .Add(New comboCode("392", "Japan"))
            .Add(New comboCode("398", "Kazakhstan"))
            .Add(New comboCode("400", "Jordan"))
            .Add(New comboCode("404", "Kenya"))
            .Add(New comboCode("408", "Korea, Democratic People's Republic of"))
            .Add(New comboCode("410", "Korea, Republic of"))
            .Add(New comboCode("414", "Kuwait"))
            .Add(New comboCode("417", "Kyrgyzstan"))
            .Add(New comboCode("418", "Lao People's Democratic Republic"))
            .Add(New comboCode("422", "Lebanon"))
            .Add(New comboCode("426", "Lesotho"))
            .Add(New comboCode("428", "Latvia"))
            .Add(New comboCode("430", "Liberia"))
            .Add(New comboCode("434", "Libyan Arab Jamahiriya"))
            .Add(New comboCode("438", "Liechtenstein"))
            .Add(New comboCode("440", "Lithuania"))
            .Add(New comboCode("442", "Luxembourg"))
            .Add(New comboCode("446", "Macao"))
            .Add(New comboCode("450", "Madagascar"))
            .Add(New comboCode("454", "Malawi"))
            .Add(New comboCode("458", "Malaysia"))
            .Add(New comboCode("462", "Maldives"))
            .Add(New comboCode("466", "Mali"))
            .Add(New comboCode("470", "Malta"))
            .Add(New comboCode("474", "Martinique"))
            .Add(New comboCode("478", "Mauritania"))
            .Add(New comboCode("480", "Mauritius"))
            .Add(New comboCode("484", "Mexico"))
            .Add(New comboCode("492", "Monaco"))
            .Add(New comboCode("496", "Mongolia"))
            .Add(New comboCode("498", "Moldova, Republic of"))
            .Add(New comboCode("499", "Montenegro"))
            .Add(New comboCode("500", "Montserrat"))
            .Add(New comboCode("504", "Morocco"))
            .Add(New comboCode("508", "Mozambique"))
            .Add(New comboCode("512", "Oman"))
            .Add(New comboCode("516", "Namibia"))
            .Add(New comboCode("520", "Nauru"))
            .Add(New comboCode("524", "Nepal"))
            .Add(New comboCode("528", "Netherlands"))
            .Add(New comboCode("530", "Netherlands Antilles"))
            .Add(New comboCode("533", "Aruba"))
            .Add(New comboCode("540", "New Caledonia"))
            .Add(New comboCode("548", "Vanuatu"))
            .Add(New comboCode("554", "New Zealand"))
            .Add(New comboCode("558", "Nicaragua"))
            .Add(New comboCode("562", "Niger"))
            .Add(New comboCode("566", "Nigeria"))
            .Add(New comboCode("570", "Niue"))
            .Add(New comboCode("574", "Norfolk Island"))
            .Add(New comboCode("578", "Norway"))
            .Add(New comboCode("580", "Northern Mariana Islands"))
            .Add(New comboCode("581", "United States Minor Outlying Islands"))
            .Add(New comboCode("583", "Micronesia, Federated States of"))
            .Add(New comboCode("584", "Marshall Islands"))
            .Add(New comboCode("585", "Palau"))
            .Add(New comboCode("586", "Pakistan"))
            .Add(New comboCode("591", "Panama"))
            .Add(New comboCode("598", "Papua New Guinea"))
            .Add(New comboCode("600", "Paraguay"))
            .Add(New comboCode("604", "Peru"))
            .Add(New comboCode("608", "Philippines"))
            .Add(New comboCode("612", "Pitcairn"))
            .Add(New comboCode("616", "Poland"))
            .Add(New comboCode("620", "Portugal"))
            .Add(New comboCode("624", "Guinea-Bissau"))
            .Add(New comboCode("626", "Timor-Leste"))
            .Add(New comboCode("630", "Puerto Rico"))
            .Add(New comboCode("634", "Qatar"))
            .Add(New comboCode("638", "Réunion"))
            .Add(New comboCode("642", "Romania"))
            .Add(New comboCode("643", "Russian Federation"))
            .Add(New comboCode("646", "Rwanda"))
            .Add(New comboCode("654", "Saint Helena"))
            .Add(New comboCode("659", "Saint Kitts and Nevis"))
            .Add(New comboCode("660", "Anguilla"))
            .Add(New comboCode("662", "Saint Lucia"))
            .Add(New comboCode("666", "Saint Pierre and Miquelon"))
            .Add(New comboCode("670", "Saint Vincent and the Grenadines"))
            .Add(New comboCode("674", "San Marino"))
            .Add(New comboCode("678", "Sao Tome and Principe"))
            .Add(New comboCode("682", "Saudi Arabia"))
            .Add(New comboCode("686", "Senegal"))
            .Add(New comboCode("688", "Serbia"))
            .Add(New comboCode("690", "Seychelles"))
            .Add(New comboCode("694", "Sierra Leone"))
            .Add(New comboCode("702", "Singapore"))
            .Add(New comboCode("703", "Slovakia"))
            .Add(New comboCode("704", "Viet Nam"))
            .Add(New comboCode("705", "Slovenia"))
            ' Position in the list follows the display name, not the code, which is why "090"
            ' appears between "705" and "706".
            .Add(New comboCode("090", "Solomon Islands"))
            .Add(New comboCode("706", "Somalia"))
            .Add(New comboCode("710", "South Africa"))
            .Add(New comboCode("724", "Spain"))
            .Add(New comboCode("732", "Western Sahara"))
            .Add(New comboCode("736", "Sudan"))
            .Add(New comboCode("740", "Suriname"))
            .Add(New comboCode("744", "Svalbard and Jan Mayen"))
            .Add(New comboCode("748", "Swaziland"))
            .Add(New comboCode("752", "Sweden"))
            .Add(New comboCode("756", "Switzerland"))
            .Add(New comboCode("760", "Syrian Arab Republic"))
            .Add(New comboCode("762", "Tajikistan"))
            .Add(New comboCode("764", "Thailand"))
            .Add(New comboCode("768", "Togo"))
            .Add(New comboCode("772", "Tokelau"))
            .Add(New comboCode("776", "Tonga"))
            .Add(New comboCode("780", "Trinidad and Tobago"))
            .Add(New comboCode("784", "United Arab Emirates"))
            .Add(New comboCode("092", "Virgin Islands, British"))
            .Add(New comboCode("788", "Tunisia"))
            .Add(New comboCode("792", "Turkey"))
            .Add(New comboCode("795", "Turkmenistan"))
            .Add(New comboCode("796", "Turks and Caicos Islands"))
            .Add(New comboCode("798", "Tuvalu"))
            .Add(New comboCode("800", "Uganda"))
            .Add(New comboCode("804", "Ukraine"))
            .Add(New comboCode("807", "Macedonia, the former Yugoslav Republic of"))
            .Add(New comboCode("826", "United Kingdom"))
            .Add(New comboCode("831", "Guernsey"))
            .Add(New comboCode("832", "Jersey"))
            .Add(New comboCode("833", "Isle of Man"))
            .Add(New comboCode("834", "Tanzania, United Republic of"))
            .Add(New comboCode("850", "Virgin Islands, U.S."))
            .Add(New comboCode("854", "Burkina Faso"))
            .Add(New comboCode("858", "Uruguay"))
            .Add(New comboCode("860", "Uzbekistan"))
            .Add(New comboCode("862", "Venezuela"))
            .Add(New comboCode("876", "Wallis and Futuna"))
            .Add(New comboCode("882", "Samoa"))
            .Add(New comboCode("887", "Yemen"))
            .Add(New comboCode("894", "Zambia"))
            .Add(New comboCode("716", "Zimbabwe"))
        End With

        ' A non-empty suggested address takes priority and is locked read-only so the user cannot
        ' change it. Nothing and an empty string are both treated as no suggestion and fall
        ' through to the setting.
        If (gsWizSuggestedEmail IsNot Nothing) AndAlso (gsWizSuggestedEmail.Length > 0) Then
            ' Jump route - LinkOutlook will call us
            txtEmail.Text = gsWizSuggestedEmail
            txtEmail.ReadOnly = True
        Else
            sEmail = gSettings.setting("SMTPUsername")
            If sEmail.IndexOf("@") > 1 Then
                txtEmail.Text = sEmail.Trim
                ' Selecting the whole prefilled value lets the user replace it by simply typing.
                txtEmail.SelectAll()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modally shown form closes it and hands Retry back to the code that
    ''' opened it, which is this form's signal for going back a page.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    ''' <summary>
    ''' Application.Exit does not stop this method, so the next line still runs and the form also
    ''' reports Cancel.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Application.Exit()
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Checks email, gender, country and postal code in that order. Each failure shows a message,
    ''' focuses the offending control and returns with the form still open, so only the first
    ''' problem is reported per click.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim sEmail, sGender As String
        Dim sCountry, sPostalCode As String

        sEmail = txtEmail.Text.Trim
        ' The address check is loose: after trimming, it needs an @ and a dot, each at index 1 or
        ' later, in either order. For example, "a@b" fails for lacking a dot, "@a.b" fails because
        ' the @ is at 0, and "x.y@z" passes.
        If (sEmail.Length < 1) OrElse (sEmail.IndexOf("@") < 1) OrElse (sEmail.IndexOf(".") < 1) Then
            MsgBox("You must specify a valid email address.", MsgBoxStyle.Exclamation)
            txtEmail.Focus()
            Return
        End If

        ' Gender is stored as the single letter F or M, and leaving both buttons unchecked counts
        ' as an error.
        If rdoFemale.Checked Then
            sGender = "F"
        ElseIf rdoMale.Checked Then
            sGender = "M"
        Else
            MsgBox("Gender is required.", MsgBoxStyle.Exclamation)
            rdoMale.Focus()
            Return
        End If

        ' A SelectedIndex of -1 means nothing is chosen. The cast works because every item Load
        ' adds is a comboCode.
        If cboCountry.SelectedIndex >= 0 Then
            sCountry = CType(cboCountry.SelectedItem, comboCode).code
        Else
            MsgBox("Country is required.", MsgBoxStyle.Exclamation)
            cboCountry.Focus()
            Return
        End If
        sPostalCode = txtPostalCode.Text.Trim
        ' The postal code is required only for code "840"; for every other country an empty string
        ' is accepted, stored and sent.
        If (sCountry = "840") AndAlso (sPostalCode.Length = 0) Then
            MsgBox("A postal code is required.", MsgBoxStyle.Exclamation)
            txtPostalCode.Focus()
            Return
        End If

        ' A fresh key pair is made for each registration attempt. ToXmlString(True) includes the
        ' private parameters, while ToXmlString(False) holds only modulus and exponent. Only the
        ' public half goes to the server, and the private XML is kept in the PrivateKey setting.
        Dim crypt As RSACryptoServiceProvider = New RSACryptoServiceProvider()
        Dim privateKey As String = crypt.ToXmlString(True)     ' get private key
        Dim publicKey As String = crypt.ToXmlString(False)        ' get public key
        ' Clear runs only after both XML strings are exported, because exporting from a cleared
        ' provider would fail. The exported strings themselves remain usable.
        crypt.Clear()
        Dim nRc As Integer
        Dim thankyou As frmStartupWizardThankyou
        Dim dlgresult As DialogResult
        Dim svr As com.obvoro.www.Service
        Dim sNewKey As String

        Try
            svr = New com.obvoro.www.Service
            sNewKey = ""
            ' The code below reads the return value as follows: -99 is a server error with its
            ' text in LastMessage, any other negative means the address is already registered, and
            ' zero or more is the new sender id.
            nRc = svr.AddKeyEx(sEmail, publicKey, sGender, sCountry, sPostalCode, sNewKey)
            ' Return is needed after Application.Exit because Exit does not end this method, and
            ' the settings writes below would otherwise run.
            If nRc = -99 Then
                MsgBox("Server Error: " + svr.LastMessage, MsgBoxStyle.OkOnly)
                Application.Exit()
                Return
            End If
            ' For a reused address nothing is saved. The completion flag is cleared and the whole
            ' application restarts.
            If nRc < 0 Then
                MsgBox("This email address has already been used. You must import your key from the previous installation. Please try again.", MsgBoxStyle.Exclamation)
                gbWizardComplete = False
                Application.Restart()
                Return
            End If

            ' The sender id is kept both as setting text and as the integer global; for example,
            ' nRc = 1234 becomes "1234" in SenderID and 1234 in gSenderId.
            gSettings.setting("SenderID") = nRc.ToString
            gSenderId = nRc
            gSettings.setting("EmailAddress") = sEmail
            gSettings.setting("Gender") = sGender
            gSettings.setting("Country") = sCountry
            gSettings.setting("PostalCode") = sPostalCode
            gSettings.setting("PrivateKey") = privateKey

            ' The timestamp uses the current culture's short date and short time formats, so its
            ' text varies with the machine's regional settings.
            gSettings.setting("Installation") = Now.ToShortDateString & " " & Now.ToShortTimeString

            ' EmailName is saved trimmed and without any validation, so an empty value is allowed.
            gSettings.setting("EmailName") = txtEmailName.Text.Trim

            ' Settings are persisted and the completion flag is set before the thank-you form
            ' appears, so whatever happens in that dialog, the registration is already stored.
            gSettings.UpdateSettings()
            gbWizardComplete = True

            ' When the thank-you form returns Retry, this form stays open so the user is back on
            ' this page. Any other result closes this form with Cancel.
            thankyou = New frmStartupWizardThankyou
            Try
                dlgresult = thankyou.ShowDialog
                If dlgresult = Windows.Forms.DialogResult.Retry Then
                    Return
                Else
                    DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            Catch ex As Exception
                ' An exception from the closing step is swallowed here and the form stays open.
            Finally
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here whether the dialog returned normally or threw.
                thankyou.Dispose()
            End Try
        Catch ex As Exception
            ' Any exception from creating the service, calling AddKeyEx or writing settings lands
            ' here. It shows this message followed by a CR LF and the exception text, then exits;
            ' the End statement after it terminates the process immediately.
            MsgBox("Unable to connect to our server to store your public key.  Please try again in a few minutes." + Chr(13) & Chr(10) + ex.Message, MsgBoxStyle.Exclamation)
            Application.Exit()
            End
        End Try

    End Sub
End Class
