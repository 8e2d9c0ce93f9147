<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailSetupCryptra
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.checkboxMailEnable = New System.Windows.Forms.CheckBox()
        Me.checkboxMailSSL = New System.Windows.Forms.CheckBox()
        Me.groupMailType = New System.Windows.Forms.GroupBox()
        Me.labelMailSender = New System.Windows.Forms.Label()
        Me.textboxMailSender = New System.Windows.Forms.TextBox()
        Me.labelMailTo = New System.Windows.Forms.Label()
        Me.textboxMailTo = New System.Windows.Forms.TextBox()
        Me.labelMailServer = New System.Windows.Forms.Label()
        Me.textboxMailServer = New System.Windows.Forms.TextBox()
        Me.labelMailServerPort = New System.Windows.Forms.Label()
        Me.textboxMailServerPort = New System.Windows.Forms.TextBox()
        Me.labelMailUserID = New System.Windows.Forms.Label()
        Me.textboxMailUserID = New System.Windows.Forms.TextBox()
        Me.labelMailPwd = New System.Windows.Forms.Label()
        Me.textboxMailPwd = New System.Windows.Forms.TextBox()
        Me.radioMailGmail = New System.Windows.Forms.RadioButton()
        Me.radioMailYahoo = New System.Windows.Forms.RadioButton()
        Me.radioMailHotmail = New System.Windows.Forms.RadioButton()
        Me.radioMailPOP = New System.Windows.Forms.RadioButton()
        Me.radioMailOther = New System.Windows.Forms.RadioButton()
        Me.buttonMailSave = New System.Windows.Forms.Button()
        Me.buttonMailCancel = New System.Windows.Forms.Button()
        Me.groupMailType.SuspendLayout()
        Me.SuspendLayout()
        '
        'checkboxMailEnable
        '
        Me.checkboxMailEnable.AutoSize = True
        Me.checkboxMailEnable.Location = New System.Drawing.Point(16, 16)
        Me.checkboxMailEnable.Name = "checkboxMailEnable"
        Me.checkboxMailEnable.Size = New System.Drawing.Size(90, 17)
        Me.checkboxMailEnable.TabIndex = 0
        Me.checkboxMailEnable.Text = "Enable eMail"
        Me.checkboxMailEnable.UseVisualStyleBackColor = True
        '
        'labelMailSender
        '
        Me.labelMailSender.AutoSize = True
        Me.labelMailSender.Location = New System.Drawing.Point(16, 51)
        Me.labelMailSender.Name = "labelMailSender"
        Me.labelMailSender.Size = New System.Drawing.Size(120, 13)
        Me.labelMailSender.TabIndex = 1
        Me.labelMailSender.Text = "Sender eMail address:"
        '
        'textboxMailSender
        '
        Me.textboxMailSender.Location = New System.Drawing.Point(160, 48)
        Me.textboxMailSender.Name = "textboxMailSender"
        Me.textboxMailSender.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailSender.TabIndex = 2
        '
        'labelMailTo
        '
        Me.labelMailTo.AutoSize = True
        Me.labelMailTo.Location = New System.Drawing.Point(16, 79)
        Me.labelMailTo.Name = "labelMailTo"
        Me.labelMailTo.Size = New System.Drawing.Size(120, 13)
        Me.labelMailTo.TabIndex = 3
        Me.labelMailTo.Text = "Send to eMail address:"
        '
        'textboxMailTo
        '
        Me.textboxMailTo.Location = New System.Drawing.Point(160, 76)
        Me.textboxMailTo.Name = "textboxMailTo"
        Me.textboxMailTo.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailTo.TabIndex = 4
        '
        'groupMailType
        '
        Me.groupMailType.Controls.Add(Me.radioMailGmail)
        Me.groupMailType.Controls.Add(Me.radioMailYahoo)
        Me.groupMailType.Controls.Add(Me.radioMailHotmail)
        Me.groupMailType.Controls.Add(Me.radioMailPOP)
        Me.groupMailType.Controls.Add(Me.radioMailOther)
        Me.groupMailType.Location = New System.Drawing.Point(16, 104)
        Me.groupMailType.Name = "groupMailType"
        Me.groupMailType.Size = New System.Drawing.Size(344, 72)
        Me.groupMailType.TabIndex = 5
        Me.groupMailType.TabStop = False
        Me.groupMailType.Text = "Mail Type"
        '
        'radioMailGmail
        '
        Me.radioMailGmail.AutoSize = True
        Me.radioMailGmail.Location = New System.Drawing.Point(16, 20)
        Me.radioMailGmail.Name = "radioMailGmail"
        Me.radioMailGmail.Size = New System.Drawing.Size(90, 17)
        Me.radioMailGmail.TabIndex = 6
        Me.radioMailGmail.TabStop = True
        Me.radioMailGmail.Tag = "Gmail"
        Me.radioMailGmail.Text = "Gmail"
        Me.radioMailGmail.UseVisualStyleBackColor = True
        '
        'radioMailYahoo
        '
        Me.radioMailYahoo.AutoSize = True
        Me.radioMailYahoo.Location = New System.Drawing.Point(120, 20)
        Me.radioMailYahoo.Name = "radioMailYahoo"
        Me.radioMailYahoo.Size = New System.Drawing.Size(90, 17)
        Me.radioMailYahoo.TabIndex = 7
        Me.radioMailYahoo.TabStop = True
        Me.radioMailYahoo.Tag = "Yahoo"
        Me.radioMailYahoo.Text = "Yahoo"
        Me.radioMailYahoo.UseVisualStyleBackColor = True
        '
        'radioMailHotmail
        '
        Me.radioMailHotmail.AutoSize = True
        Me.radioMailHotmail.Location = New System.Drawing.Point(224, 20)
        Me.radioMailHotmail.Name = "radioMailHotmail"
        Me.radioMailHotmail.Size = New System.Drawing.Size(90, 17)
        Me.radioMailHotmail.TabIndex = 8
        Me.radioMailHotmail.TabStop = True
        Me.radioMailHotmail.Tag = "Hotmail"
        Me.radioMailHotmail.Text = "Hotmail"
        Me.radioMailHotmail.UseVisualStyleBackColor = True
        '
        'radioMailPOP
        '
        Me.radioMailPOP.AutoSize = True
        Me.radioMailPOP.Location = New System.Drawing.Point(16, 44)
        Me.radioMailPOP.Name = "radioMailPOP"
        Me.radioMailPOP.Size = New System.Drawing.Size(90, 17)
        Me.radioMailPOP.TabIndex = 9
        Me.radioMailPOP.TabStop = True
        Me.radioMailPOP.Tag = "POP"
        Me.radioMailPOP.Text = "POP"
        Me.radioMailPOP.UseVisualStyleBackColor = True
        '
        'radioMailOther
        '
        Me.radioMailOther.AutoSize = True
        Me.radioMailOther.Location = New System.Drawing.Point(120, 44)
        Me.radioMailOther.Name = "radioMailOther"
        Me.radioMailOther.Size = New System.Drawing.Size(90, 17)
        Me.radioMailOther.TabIndex = 10
        Me.radioMailOther.TabStop = True
        Me.radioMailOther.Tag = "Other"
        Me.radioMailOther.Text = "Other"
        Me.radioMailOther.UseVisualStyleBackColor = True
        '
        'checkboxMailSSL
        '
        Me.checkboxMailSSL.AutoSize = True
        Me.checkboxMailSSL.Location = New System.Drawing.Point(16, 188)
        Me.checkboxMailSSL.Name = "checkboxMailSSL"
        Me.checkboxMailSSL.Size = New System.Drawing.Size(68, 17)
        Me.checkboxMailSSL.TabIndex = 11
        Me.checkboxMailSSL.Text = "Use SSL"
        Me.checkboxMailSSL.UseVisualStyleBackColor = True
        '
        'labelMailServer
        '
        Me.labelMailServer.AutoSize = True
        Me.labelMailServer.Location = New System.Drawing.Point(16, 219)
        Me.labelMailServer.Name = "labelMailServer"
        Me.labelMailServer.Size = New System.Drawing.Size(120, 13)
        Me.labelMailServer.TabIndex = 12
        Me.labelMailServer.Text = "SMTP server:"
        '
        'textboxMailServer
        '
        Me.textboxMailServer.Location = New System.Drawing.Point(160, 216)
        Me.textboxMailServer.Name = "textboxMailServer"
        Me.textboxMailServer.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailServer.TabIndex = 13
        '
        'labelMailServerPort
        '
        Me.labelMailServerPort.AutoSize = True
        Me.labelMailServerPort.Location = New System.Drawing.Point(16, 247)
        Me.labelMailServerPort.Name = "labelMailServerPort"
        Me.labelMailServerPort.Size = New System.Drawing.Size(120, 13)
        Me.labelMailServerPort.TabIndex = 14
        Me.labelMailServerPort.Text = "Port:"
        '
        'textboxMailServerPort
        '
        Me.textboxMailServerPort.Location = New System.Drawing.Point(160, 244)
        Me.textboxMailServerPort.Name = "textboxMailServerPort"
        Me.textboxMailServerPort.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailServerPort.TabIndex = 15
        '
        'labelMailUserID
        '
        Me.labelMailUserID.AutoSize = True
        Me.labelMailUserID.Location = New System.Drawing.Point(16, 275)
        Me.labelMailUserID.Name = "labelMailUserID"
        Me.labelMailUserID.Size = New System.Drawing.Size(120, 13)
        Me.labelMailUserID.TabIndex = 16
        Me.labelMailUserID.Text = "User ID:"
        '
        'textboxMailUserID
        '
        Me.textboxMailUserID.Location = New System.Drawing.Point(160, 272)
        Me.textboxMailUserID.Name = "textboxMailUserID"
        Me.textboxMailUserID.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailUserID.TabIndex = 17
        '
        'labelMailPwd
        '
        Me.labelMailPwd.AutoSize = True
        Me.labelMailPwd.Location = New System.Drawing.Point(16, 303)
        Me.labelMailPwd.Name = "labelMailPwd"
        Me.labelMailPwd.Size = New System.Drawing.Size(120, 13)
        Me.labelMailPwd.TabIndex = 18
        Me.labelMailPwd.Text = "Password:"
        '
        'textboxMailPwd
        '
        Me.textboxMailPwd.Location = New System.Drawing.Point(160, 300)
        Me.textboxMailPwd.Name = "textboxMailPwd"
        Me.textboxMailPwd.Size = New System.Drawing.Size(200, 20)
        Me.textboxMailPwd.TabIndex = 19
        Me.textboxMailPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'buttonMailSave
        '
        Me.buttonMailSave.Location = New System.Drawing.Point(200, 336)
        Me.buttonMailSave.Name = "buttonMailSave"
        Me.buttonMailSave.Size = New System.Drawing.Size(75, 23)
        Me.buttonMailSave.TabIndex = 20
        Me.buttonMailSave.Text = "Save"
        Me.buttonMailSave.UseVisualStyleBackColor = True
        '
        'buttonMailCancel
        '
        Me.buttonMailCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.buttonMailCancel.Location = New System.Drawing.Point(285, 336)
        Me.buttonMailCancel.Name = "buttonMailCancel"
        Me.buttonMailCancel.Size = New System.Drawing.Size(75, 23)
        Me.buttonMailCancel.TabIndex = 21
        Me.buttonMailCancel.Text = "Cancel"
        Me.buttonMailCancel.UseVisualStyleBackColor = True
        '
        'frmMailSetupCryptra
        '
        Me.AcceptButton = Me.buttonMailSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.CancelButton = Me.buttonMailCancel
        Me.ClientSize = New System.Drawing.Size(376, 375)
        Me.Controls.Add(Me.buttonMailCancel)
        Me.Controls.Add(Me.buttonMailSave)
        Me.Controls.Add(Me.textboxMailPwd)
        Me.Controls.Add(Me.labelMailPwd)
        Me.Controls.Add(Me.textboxMailUserID)
        Me.Controls.Add(Me.labelMailUserID)
        Me.Controls.Add(Me.textboxMailServerPort)
        Me.Controls.Add(Me.labelMailServerPort)
        Me.Controls.Add(Me.textboxMailServer)
        Me.Controls.Add(Me.labelMailServer)
        Me.Controls.Add(Me.textboxMailTo)
        Me.Controls.Add(Me.labelMailTo)
        Me.Controls.Add(Me.textboxMailSender)
        Me.Controls.Add(Me.labelMailSender)
        Me.Controls.Add(Me.groupMailType)
        Me.Controls.Add(Me.checkboxMailSSL)
        Me.Controls.Add(Me.checkboxMailEnable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMailSetupCryptra"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "eMail Setup"
        Me.groupMailType.ResumeLayout(False)
        Me.groupMailType.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents checkboxMailEnable As System.Windows.Forms.CheckBox
    Friend WithEvents checkboxMailSSL As System.Windows.Forms.CheckBox
    Friend WithEvents groupMailType As System.Windows.Forms.GroupBox
    Friend WithEvents labelMailSender As System.Windows.Forms.Label
    Friend WithEvents textboxMailSender As System.Windows.Forms.TextBox
    Friend WithEvents labelMailTo As System.Windows.Forms.Label
    Friend WithEvents textboxMailTo As System.Windows.Forms.TextBox
    Friend WithEvents labelMailServer As System.Windows.Forms.Label
    Friend WithEvents textboxMailServer As System.Windows.Forms.TextBox
    Friend WithEvents labelMailServerPort As System.Windows.Forms.Label
    Friend WithEvents textboxMailServerPort As System.Windows.Forms.TextBox
    Friend WithEvents labelMailUserID As System.Windows.Forms.Label
    Friend WithEvents textboxMailUserID As System.Windows.Forms.TextBox
    Friend WithEvents labelMailPwd As System.Windows.Forms.Label
    Friend WithEvents textboxMailPwd As System.Windows.Forms.TextBox
    Friend WithEvents radioMailGmail As System.Windows.Forms.RadioButton
    Friend WithEvents radioMailYahoo As System.Windows.Forms.RadioButton
    Friend WithEvents radioMailHotmail As System.Windows.Forms.RadioButton
    Friend WithEvents radioMailPOP As System.Windows.Forms.RadioButton
    Friend WithEvents radioMailOther As System.Windows.Forms.RadioButton
    Friend WithEvents buttonMailSave As System.Windows.Forms.Button
    Friend WithEvents buttonMailCancel As System.Windows.Forms.Button
End Class
