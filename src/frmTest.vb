''' <summary>
''' Button handlers exercise other parts of the program: loading an ad into adTest, extracting an
''' attachment from an encrypted mail file, and showing the mail message form when TimeOutCheck
''' returns True.
''' </summary>
Public Class frmTest

    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        adTest.LoadAd(0, 0)

    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim eml As New encrypteMailFile

        eml.Open("c:\temp\test.em", "database")

        ' Called on the same eml object after Open, passing the same "database" argument.
        eml.ExtractAttachment("test.txt", "c:\temp\test.txt", "database")

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If TimeOutCheck() Then

            Dim gotomailform As New frmMailMessage
            gotomailform.Show()

        End If


    End Sub
End Class
