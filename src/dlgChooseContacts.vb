''' <summary>
''' Lists the address book; GetContacts appends the checked entries, each in the
''' "Name [address]" form that the Send code parses.
''' </summary>
Public Class dlgChooseContacts

    Private Sub dlgChooseContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For nCnt As Integer = 0 To gSettings.NumberOfContacts - 1
            lstContacts.Items.Add(gSettings(nCnt))
        Next
    End Sub

End Class
