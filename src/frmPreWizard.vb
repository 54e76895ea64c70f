''' <summary>
''' Shows a block of setup notes and lets the user continue only after ticking the agreement box. On
''' load the notes are built into one string and placed in txtInfo, which is then made read-only.
''' The Next button's enabled state follows chkAgree, and clicking Next sets the form's DialogResult
''' to OK.
''' </summary>
Public Class frmPreWizard

    Private Sub chkAgree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAgree.CheckedChanged
        ' Re-run on every toggle, so unticking the box disables Next again.
        Me.btnNext.Enabled = Me.chkAgree.Checked
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK to the
        ' caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmPreWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strInfo As String
        ' Paragraphs are joined with vbNewLine, and the last one adds none, so the text ends
        ' without a trailing blank line.
        strInfo = "Please read this documentation in its entirety before proceeding with the setup wizard.  It contains crucial information relative to the function of this program." & vbNewLine
        strInfo = strInfo & "encrypted::Mail uses both public-key and symmetric key encryption.  Upon installation, the program will create a secure key combination, both public and private.  Your public key will remain on our server, while the private key is maintained on your personal PC.  Every message you send is verified with both keys, which ensures the authenticity of each message.  Your message will not be intercepted or unencrypted by a third party." & vbNewLine
        strInfo = strInfo & "Your firewall or other security program may need to be set to allow transmissions from the Northwind Server.  Note that only your public key is maintained on our server, we can not view the content of your messages, nor can we reproduce your pass phrase or private key information.  It is imperative that you secure and maintain the pass phrase that you use for set up and export your key file.  Do not save your setup and exported information on your pc.  If you need to reinstall the program in the future or reformat your computer, you will not be able to use this email account without your key file and initial pass phrase.  Exporting of this information can be done from the Tools menu." & vbNewLine
        strInfo = strInfo & "DO NOT LOSE YOUR SETUP INFORMATION INCLUDING YOUR KEY FILE.  IF YOU LOSE ANY OF THIS INFORMATION, YOU WILL NOT BE ABLE TO RECOVER OR USE THIS PROGRAM AND CURRENT MAIL RECIPIENTS WILL BE UNABLE TO RECEIVE AND OPEN MAIL MESSAGES FROM YOU."
        Me.txtInfo.Text = strInfo
        ' The user can still select and copy the text but cannot edit it.
        Me.txtInfo.ReadOnly = True
    End Sub
End Class
