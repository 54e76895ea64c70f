<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizardServices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizardServices))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btncancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.rdoAOL = New System.Windows.Forms.RadioButton
        Me.rdoYahoo = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.rdoHotmail = New System.Windows.Forms.RadioButton
        Me.rdoComcast = New System.Windows.Forms.RadioButton
        Me.rdoBellSouth = New System.Windows.Forms.RadioButton
        Me.rdoEarthLink = New System.Windows.Forms.RadioButton
        Me.rdoGmail = New System.Windows.Forms.RadioButton
        Me.rdoOther = New System.Windows.Forms.RadioButton
        Me.rdoOtherWeb = New System.Windows.Forms.RadioButton
        Me.lblOther = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 325)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'btncancel
        '
        Me.btncancel.BackColor = System.Drawing.Color.Gray
        Me.btncancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btncancel.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btncancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Blue
        Me.btncancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lime
        Me.btncancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btncancel.ForeColor = System.Drawing.Color.White
        Me.btncancel.Location = New System.Drawing.Point(275, 236)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(102, 27)
        Me.btncancel.TabIndex = 16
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
        Me.btnNext.Location = New System.Drawing.Point(431, 236)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(102, 27)
        Me.btnNext.TabIndex = 17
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
        Me.btnPrevious.Location = New System.Drawing.Point(116, 236)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(102, 27)
        Me.btnPrevious.TabIndex = 15
        Me.btnPrevious.Text = "<< Prev"
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'rdoAOL
        '
        Me.rdoAOL.AutoSize = True
        Me.rdoAOL.Location = New System.Drawing.Point(137, 43)
        Me.rdoAOL.Name = "rdoAOL"
        Me.rdoAOL.Size = New System.Drawing.Size(46, 17)
        Me.rdoAOL.TabIndex = 18
        Me.rdoAOL.Text = "AOL"
        Me.rdoAOL.UseVisualStyleBackColor = True
        '
        'rdoYahoo
        '
        Me.rdoYahoo.AutoSize = True
        Me.rdoYahoo.Location = New System.Drawing.Point(137, 66)
        Me.rdoYahoo.Name = "rdoYahoo"
        Me.rdoYahoo.Size = New System.Drawing.Size(56, 17)
        Me.rdoYahoo.TabIndex = 19
        Me.rdoYahoo.Text = "Yahoo"
        Me.rdoYahoo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(113, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(341, 31)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Please select the service you use for email or select other to manually input you" & _
            "r SMTP settings."
        '
        'rdoHotmail
        '
        Me.rdoHotmail.AutoSize = True
        Me.rdoHotmail.Enabled = False
        Me.rdoHotmail.Location = New System.Drawing.Point(406, 92)
        Me.rdoHotmail.Name = "rdoHotmail"
        Me.rdoHotmail.Size = New System.Drawing.Size(95, 17)
        Me.rdoHotmail.TabIndex = 21
        Me.rdoHotmail.Text = "Hotmail / MSN"
        Me.rdoHotmail.UseVisualStyleBackColor = True
        Me.rdoHotmail.Visible = False
        '
        'rdoComcast
        '
        Me.rdoComcast.AutoSize = True
        Me.rdoComcast.Location = New System.Drawing.Point(137, 85)
        Me.rdoComcast.Name = "rdoComcast"
        Me.rdoComcast.Size = New System.Drawing.Size(66, 17)
        Me.rdoComcast.TabIndex = 22
        Me.rdoComcast.Text = "Comcast"
        Me.rdoComcast.UseVisualStyleBackColor = True
        '
        'rdoBellSouth
        '
        Me.rdoBellSouth.AutoSize = True
        Me.rdoBellSouth.Location = New System.Drawing.Point(137, 108)
        Me.rdoBellSouth.Name = "rdoBellSouth"
        Me.rdoBellSouth.Size = New System.Drawing.Size(88, 17)
        Me.rdoBellSouth.TabIndex = 23
        Me.rdoBellSouth.Text = "BellSouth.net"
        Me.rdoBellSouth.UseVisualStyleBackColor = True
        '
        'rdoEarthLink
        '
        Me.rdoEarthLink.AutoSize = True
        Me.rdoEarthLink.Location = New System.Drawing.Point(137, 131)
        Me.rdoEarthLink.Name = "rdoEarthLink"
        Me.rdoEarthLink.Size = New System.Drawing.Size(66, 17)
        Me.rdoEarthLink.TabIndex = 24
        Me.rdoEarthLink.Text = "Earthlink"
        Me.rdoEarthLink.UseVisualStyleBackColor = True
        '
        'rdoGmail
        '
        Me.rdoGmail.AutoSize = True
        Me.rdoGmail.Location = New System.Drawing.Point(137, 154)
        Me.rdoGmail.Name = "rdoGmail"
        Me.rdoGmail.Size = New System.Drawing.Size(52, 17)
        Me.rdoGmail.TabIndex = 25
        Me.rdoGmail.Text = "GMail"
        Me.rdoGmail.UseVisualStyleBackColor = True
        '
        'rdoOther
        '
        Me.rdoOther.AutoSize = True
        Me.rdoOther.Checked = True
        Me.rdoOther.Location = New System.Drawing.Point(137, 177)
        Me.rdoOther.Name = "rdoOther"
        Me.rdoOther.Size = New System.Drawing.Size(157, 17)
        Me.rdoOther.TabIndex = 26
        Me.rdoOther.TabStop = True
        Me.rdoOther.Text = "Manually Configure SMTP..."
        Me.rdoOther.UseVisualStyleBackColor = True
        '
        'rdoOtherWeb
        '
        Me.rdoOtherWeb.AutoSize = True
        Me.rdoOtherWeb.Location = New System.Drawing.Point(137, 200)
        Me.rdoOtherWeb.Name = "rdoOtherWeb"
        Me.rdoOtherWeb.Size = New System.Drawing.Size(137, 17)
        Me.rdoOtherWeb.TabIndex = 27
        Me.rdoOtherWeb.Text = "Other Web-based Email"
        Me.rdoOtherWeb.UseVisualStyleBackColor = True
        '
        'lblOther
        '
        Me.lblOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOther.Location = New System.Drawing.Point(280, 197)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(260, 31)
        Me.lblOther.TabIndex = 28
        Me.lblOther.Text = "Only for web mail services that do not support SMTP (i.e. Yahoo! free, HotMail, MS" & _
            "N)"
        '
        'frmWizardServices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(552, 275)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.rdoOtherWeb)
        Me.Controls.Add(Me.rdoOther)
        Me.Controls.Add(Me.rdoGmail)
        Me.Controls.Add(Me.rdoEarthLink)
        Me.Controls.Add(Me.rdoBellSouth)
        Me.Controls.Add(Me.rdoComcast)
        Me.Controls.Add(Me.rdoHotmail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rdoYahoo)
        Me.Controls.Add(Me.rdoAOL)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWizardServices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting Up Encrypted Mail..."
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btncancel As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents rdoAOL As System.Windows.Forms.RadioButton
    Friend WithEvents rdoYahoo As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdoHotmail As System.Windows.Forms.RadioButton
    Friend WithEvents rdoComcast As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBellSouth As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEarthLink As System.Windows.Forms.RadioButton
    Friend WithEvents rdoGmail As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOther As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOtherWeb As System.Windows.Forms.RadioButton
    Friend WithEvents lblOther As System.Windows.Forms.Label
End Class
