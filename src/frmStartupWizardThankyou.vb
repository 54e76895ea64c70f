Public Class frmStartupWizardThankyou


    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click

        'Toggle that we have finished all steps of the wizard.

        gbWizardComplete = True

        ' Assigning DialogResult closes this form when it was opened with ShowDialog, after the
        ' flag is set.
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

End Class
