''' <summary>
''' Tools > Manage Addressbook: adds and removes the contacts kept in the encrypted settings.
''' Every change is saved at once.
''' </summary>
Public Class dlgContactList

    Private Sub dlgContactList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowContacts()
    End Sub

    ' The list holds the contacts in the settings' own (name) order, so an index of one is an
    ' index of the other.
    Private Sub ShowContacts()
        lstContacts.Items.Clear()
        For nCnt As Integer = 0 To gSettings.NumberOfContacts - 1
            lstContacts.Items.Add(gSettings(nCnt))
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim name As String = txtName.Text.Trim
        Dim email As String = txtEmail.Text.Trim

        If name.Length = 0 OrElse email.Length = 0 Then
            MsgBox("Please enter both a name and an email address.", MsgBoxStyle.Exclamation)
            Return
        End If

        Try
            gSettings.AddContact(name, email)
        Catch ex As ArgumentException
            MsgBox("There is already a contact named '" & name & "'.", MsgBoxStyle.Exclamation)
            txtName.Focus()
            Return
        End Try

        gSettings.UpdateSettings()
        txtName.Text = ""
        txtEmail.Text = ""
        ShowContacts()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim removed As Integer = lstContacts.SelectedIndex
        If removed < 0 Then
            MsgBox("You must select a contact before removing it.", MsgBoxStyle.Information)
            Return
        End If

        Dim kept As New List(Of EmailContact)
        For nCnt As Integer = 0 To gSettings.NumberOfContacts - 1
            If nCnt <> removed Then kept.Add(gSettings(nCnt))
        Next
        gSettings.ClearContacts()
        For Each contact As EmailContact In kept
            gSettings.AddContact(contact.Name, contact.EmailAddress)
        Next

        gSettings.UpdateSettings()
        ShowContacts()
    End Sub

End Class
