<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartupSMTPWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStartupSMTPWizard))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSTMPPort = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSTMPServer = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSMPTssl = New System.Windows.Forms.CheckBox
        Me.txtSTMPPassword = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkSMTPNeedsLogin = New System.Windows.Forms.CheckBox
        Me.txtSMTPUsername = New System.Windows.Forms.TextBox
        Me.btncancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnGmail = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 325)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(271, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(229, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "(only experts should change the port setting)"
        '
        'txtSTMPPort
        '
        Me.txtSTMPPort.Location = New System.Drawing.Point(226, 82)
        Me.txtSTMPPort.Name = "txtSTMPPort"
        Me.txtSTMPPort.Size = New System.Drawing.Size(39, 20)
        Me.txtSTMPPort.TabIndex = 4
        Me.txtSTMPPort.Text = "25"
        Me.txtSTMPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(122, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "SMTP Port"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSTMPServer
        '
        Me.txtSTMPServer.Location = New System.Drawing.Point(226, 56)
        Me.txtSTMPServer.Name = "txtSTMPServer"
        Me.txtSTMPServer.Size = New System.Drawing.Size(274, 20)
        Me.txtSTMPServer.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(122, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SMTP Server"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkSMPTssl
        '
        Me.chkSMPTssl.AutoSize = True
        Me.chkSMPTssl.BackColor = System.Drawing.Color.Transparent
        Me.chkSMPTssl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSMPTssl.Location = New System.Drawing.Point(226, 207)
        Me.chkSMPTssl.Name = "chkSMPTssl"
        Me.chkSMPTssl.Size = New System.Drawing.Size(177, 17)
        Me.chkSMPTssl.TabIndex = 11
        Me.chkSMPTssl.Text = "Server requires SSL Connection"
        Me.chkSMPTssl.UseVisualStyleBackColor = False
        '
        'txtSTMPPassword
        '
        Me.txtSTMPPassword.Enabled = False
        Me.txtSTMPPassword.Location = New System.Drawing.Point(226, 165)
        Me.txtSTMPPassword.Name = "txtSTMPPassword"
        Me.txtSTMPPassword.Size = New System.Drawing.Size(249, 20)
        Me.txtSTMPPassword.TabIndex = 10
        Me.txtSTMPPassword.UseSystemPasswordChar = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(147, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Password"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(147, 143)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Username"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkSMTPNeedsLogin
        '
        Me.chkSMTPNeedsLogin.AutoSize = True
        Me.chkSMTPNeedsLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSMTPNeedsLogin.Location = New System.Drawing.Point(226, 117)
        Me.chkSMTPNeedsLogin.Name = "chkSMTPNeedsLogin"
        Me.chkSMTPNeedsLogin.Size = New System.Drawing.Size(131, 17)
        Me.chkSMTPNeedsLogin.TabIndex = 6
        Me.chkSMTPNeedsLogin.Text = "Server Requires Login"
        Me.chkSMTPNeedsLogin.UseVisualStyleBackColor = True
        '
        'txtSMTPUsername
        '
        Me.txtSMTPUsername.Enabled = False
        Me.txtSMTPUsername.Location = New System.Drawing.Point(226, 139)
        Me.txtSMTPUsername.Name = "txtSMTPUsername"
        Me.txtSMTPUsername.Size = New System.Drawing.Size(249, 20)
        Me.txtSMTPUsername.TabIndex = 8
        '
        'btncancel
        '
        Me.btncancel.BackColor = System.Drawing.Color.Gray
        Me.btncancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btncancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btncancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btncancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btncancel.ForeColor = System.Drawing.Color.White
        Me.btncancel.Location = New System.Drawing.Point(282, 236)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(102, 27)
        Me.btncancel.TabIndex = 13
        Me.btncancel.Text = "Cancel"
        Me.btncancel.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.Gray
        Me.btnNext.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnNext.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnNext.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.ForeColor = System.Drawing.Color.White
        Me.btnNext.Location = New System.Drawing.Point(438, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(102, 27)
        Me.btnNext.TabIndex = 14
        Me.btnNext.Text = "Next >>"
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.BackColor = System.Drawing.Color.Gray
        Me.btnPrevious.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPrevious.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnPrevious.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrevious.ForeColor = System.Drawing.Color.White
        Me.btnPrevious.Location = New System.Drawing.Point(123, 236)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(102, 27)
        Me.btnPrevious.TabIndex = 12
        Me.btnPrevious.Text = "<< Prev"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(104, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(445, 45)
        Me.Panel1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(426, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "The following settings are necessary for encrypted::Mail to send email.  The set" & _
            "tings here should match the SMTP settings in your normal email client."
        '
        'btnGmail
        '
        Me.btnGmail.BackColor = System.Drawing.Color.DarkGray
        Me.btnGmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btnGmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btnGmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGmail.ForeColor = System.Drawing.Color.White
        Me.btnGmail.Location = New System.Drawing.Point(12, 60)
        Me.btnGmail.Name = "btnGmail"
        Me.btnGmail.Size = New System.Drawing.Size(73, 49)
        Me.btnGmail.TabIndex = 15
        Me.btnGmail.Text = "Press here if you use Gmail."
        Me.btnGmail.UseVisualStyleBackColor = False
        '
        'frmStartupSMTPWizard
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btncancel
        Me.ClientSize = New System.Drawing.Size(552, 275)
        Me.Controls.Add(Me.btnGmail)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.txtSTMPPassword)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkSMTPNeedsLogin)
        Me.Controls.Add(Me.txtSMTPUsername)
        Me.Controls.Add(Me.chkSMPTssl)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSTMPPort)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtSTMPServer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStartupSMTPWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting Up Encrypted Mail..."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSTMPPort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSTMPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSMPTssl As System.Windows.Forms.CheckBox
    Friend WithEvents txtSTMPPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkSMTPNeedsLogin As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMTPUsername As System.Windows.Forms.TextBox
    Friend WithEvents btncancel As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnGmail As System.Windows.Forms.Button
End Class
