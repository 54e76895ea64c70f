''' <summary>
''' Collects four demographic choices from drop-down lists and sends their short codes to a web
''' service. On load, each list is filled with items that pair a code with display text. On Send,
''' getCode reads the code of each selection, and the handler rejects the first empty one in a fixed
''' order. It then calls the service and updates a setting only if the call succeeds. Once all four
''' lists have a selection, the dialog closes with OK whether or not the send worked.
''' </summary>
Public Class frmStartupWizard_Demogr

    ''' <summary>
    ''' Returns the selected item's code, or an empty string when nothing is selected (SelectedIndex
    ''' is -1). Callers treat a zero-length result as a missing answer. The selected item must be a
    ''' comboCode, because the assignment converts it without checking.
    ''' </summary>
    Public Function getCode(ByVal cbo As ComboBox) As String
        Dim c As comboCode

        If cbo.SelectedIndex >= 0 Then
            c = cbo.SelectedItem
            Return c.code
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Fills each list once when the form loads. Codes are unique only within one list: "M" means
    ''' Married for marital status but 35-50 for age range, so a code has meaning only together with
    ''' its list.
    ''' </summary>
    Private Sub frmStartupWizard_Demogr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        With cboMaritalStatus.Items
            .Add(New comboCode("S", "Single"))
            .Add(New comboCode("M", "Married"))
            .Add(New comboCode("D", "Divorced"))
            .Add(New comboCode("W", "Widowed"))
            .Add(New comboCode("C", "Committed Relationship"))

        End With

        With cboAgeRange.Items
            .Add(New comboCode("A", "18-34"))
            .Add(New comboCode("M", "35-50"))
            .Add(New comboCode("O", "50+"))
        End With

        With cboIncomeLevel.Items
            .Add(New comboCode("a", "Less than $30,000"))
            .Add(New comboCode("b", "$30,000 - $60,000"))
            .Add(New comboCode("c", "$60,000 - $99,000"))
            .Add(New comboCode("d", "$100,000 - $250,000"))
            .Add(New comboCode("e", "$250,000+"))
        End With

        With cboProfession.Items
            .Add(New comboCode("010", "Accounting"))
            .Add(New comboCode("020", "Admin & Clerical"))
            .Add(New comboCode("030", "Automotive"))
            .Add(New comboCode("040", "Banking"))
            .Add(New comboCode("050", "Broadcast - Journalism"))
            .Add(New comboCode("060", "Business Development"))
            .Add(New comboCode("070", "Construction"))
            .Add(New comboCode("080", "Consultant"))
            .Add(New comboCode("090", "Customer Service"))
            .Add(New comboCode("100", "Design"))
            .Add(New comboCode("110", "Distribution - Shipping"))
            .Add(New comboCode("120", "Education"))
            .Add(New comboCode("130", "Engineering "))
            .Add(New comboCode("140", "Finance"))
            .Add(New comboCode("150", "General Business"))
            .Add(New comboCode("160", "Government"))
            .Add(New comboCode("170", "Healthcare"))
            .Add(New comboCode("176", "Homemaker"))
            .Add(New comboCode("180", "Hospitality / Food Service"))
            .Add(New comboCode("190", "Human Resources"))
            .Add(New comboCode("200", "Installation/Maint/Repair"))
            .Add(New comboCode("210", "Insurance"))
            .Add(New comboCode("220", "Legal"))
            .Add(New comboCode("230", "Management"))
            .Add(New comboCode("240", "Manufacturing"))
            .Add(New comboCode("250", "Marketing"))
            .Add(New comboCode("260", "Other"))
            .Add(New comboCode("270", "Pharmaceuticals"))
            .Add(New comboCode("280", "Professional Services"))
            .Add(New comboCode("290", "Quality Control"))
            .Add(New comboCode("300", "Research"))
            .Add(New comboCode("310", "Retail"))
            .Add(New comboCode("320", "Sales"))
            .Add(New comboCode("330", "Science"))
            .Add(New comboCode("340", "Skilled Labor / Trades"))
            .Add(New comboCode("350", "Telecommunications"))
            .Add(New comboCode("360", "Transportation"))
            .Add(New comboCode("370", "Technology"))
        End With

    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim ageCode As String
        Dim incomeCode As String
        Dim maritalCode As String
        Dim profCode As String

        maritalCode = getCode(cboMaritalStatus)
        ageCode = getCode(cboAgeRange)
        incomeCode = getCode(cboIncomeLevel)
        profCode = getCode(cboProfession)

        ' The checks run in display order and stop at the first empty selection, moving focus to
        ' that list. For example, if both age and income are empty, only the age message appears.
        If maritalCode.Length = 0 Then
            MsgBox("You must specify your marital status to continue.", MsgBoxStyle.Exclamation)
            cboMaritalStatus.Focus()
            Exit Sub
        End If

        If ageCode.Length = 0 Then
            MsgBox("You must specify your age range.", MsgBoxStyle.Exclamation)
            cboAgeRange.Focus()
            Exit Sub
        End If

        If incomeCode.Length = 0 Then
            MsgBox("You must specify your income level.", MsgBoxStyle.Exclamation)
            cboIncomeLevel.Focus()
            Exit Sub
        End If

        If profCode.Length = 0 Then
            MsgBox("You must specify your profession level.", MsgBoxStyle.Exclamation)
            cboProfession.Focus()
            Exit Sub
        End If

        Try

            ' An exception from creating or calling the service is caught and reported. In that
            ' case the setting update below is skipped and keeps its earlier value.
            Dim ws As New com.obvoro.www.Service
            ws.ExtendedDemographics(gSenderId, maritalCode, ageCode, incomeCode, profCode)
            ' Reached only when the service call returns without throwing.
            gSettings.setting("AdvertisingFlag") = "2"

        Catch ex As Exception
            MsgBox("We were unable to transmit your demographics. You will be asked again later.  Thanks!", MsgBoxStyle.Exclamation)
        End Try


        ' Runs after both the success and the failure paths, so the dialog closes with OK either
        ' way. Only a failed selection check keeps the form open.
        DialogResult = DialogResult.OK
    End Sub

End Class
