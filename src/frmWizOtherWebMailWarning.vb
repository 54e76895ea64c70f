''' <summary>
''' Shows a warning step in the setup wizard and reports the user's choice to the caller through
''' DialogResult: Retry to go back, OK to continue, and Cancel after asking the whole application to
''' exit.
''' </summary>
Public Class frmWizOtherWebMailWarning

    Private Sub frmWizOtherWebMailWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        'Return to handle the next case statement
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub


    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Application.Exit()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' OK tells the code that showed this form to move on to the next wizard step.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
