<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCryptra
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCryptra))
        Me.textboxInputFilename = New System.Windows.Forms.TextBox()
        Me.buttonBrowse = New System.Windows.Forms.Button()
        Me.grpOTP = New System.Windows.Forms.GroupBox()
        Me.cmbOTPmedia = New System.Windows.Forms.ComboBox()
        Me.lblOTPFilesRemaining1 = New System.Windows.Forms.Label()
        Me.lblOTPFilesRemaining2 = New System.Windows.Forms.Label()
        Me.lblOTPFilesRemaining3 = New System.Windows.Forms.Label()
        Me.lblOTPFilesRemaining4 = New System.Windows.Forms.Label()
        Me.labelMaxBytesFoundInOTPfile = New System.Windows.Forms.Label()
        Me.lblNeededOTPmedia = New System.Windows.Forms.Label()
        Me.lblSelectedOTPmedia = New System.Windows.Forms.Label()
        Me.lblOTPmedia = New System.Windows.Forms.Label()
        Me.textboxNeededOTPmedia = New System.Windows.Forms.TextBox()
        Me.textboxOTPmedia = New System.Windows.Forms.TextBox()
        Me.textboxOTPFilesRemaining = New System.Windows.Forms.TextBox()
        Me.textboxFileExtension = New System.Windows.Forms.TextBox()
        Me.buttonStart = New System.Windows.Forms.Button()
        Me.imageListCryptra = New System.Windows.Forms.ImageList(Me.components)
        Me.btnExit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewChangeLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpContextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpdatesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbrProgress = New System.Windows.Forms.ProgressBar()
        Me.lblFileExtension = New System.Windows.Forms.Label()
        Me.labelProgressBar = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.buttonSendMail = New System.Windows.Forms.Button()
        Me.textboxElapsedTime = New System.Windows.Forms.TextBox()
        Me.checkboxUseCompression = New System.Windows.Forms.CheckBox()
        Me.textboxOutputFileDir = New System.Windows.Forms.TextBox()
        Me.buttonSelectOutputDir = New System.Windows.Forms.Button()
        Me.labelOutputFileDir = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.FolderBrowserDialog2 = New System.Windows.Forms.FolderBrowserDialog()
        Me.textboxBytesSaved = New System.Windows.Forms.TextBox()
        Me.labelBytesSaved = New System.Windows.Forms.Label()
        Me.checkboxDeleteAfter = New System.Windows.Forms.CheckBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.vpbrOTPFilesRemaining = New Cryptra.ClassVerticalProgressBar()
        Me.pbrOTPFilesRemaining = New Cryptra.ClassVerticalProgressBar()
        Me.grpOTP.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'textboxInputFilename
        '
        Me.textboxInputFilename.BackColor = System.Drawing.Color.LightYellow
        Me.textboxInputFilename.Location = New System.Drawing.Point(24, 56)
        Me.textboxInputFilename.Name = "textboxInputFilename"
        Me.textboxInputFilename.ReadOnly = True
        Me.textboxInputFilename.Size = New System.Drawing.Size(576, 20)
        Me.textboxInputFilename.TabIndex = 9
        '
        'buttonBrowse
        '
        Me.buttonBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonBrowse.Location = New System.Drawing.Point(608, 56)
        Me.buttonBrowse.Name = "buttonBrowse"
        Me.buttonBrowse.Size = New System.Drawing.Size(90, 20)
        Me.buttonBrowse.TabIndex = 0
        Me.buttonBrowse.Text = "Browse..."
        Me.buttonBrowse.UseVisualStyleBackColor = True
        '
        'grpOTP
        '
        Me.grpOTP.Controls.Add(Me.vpbrOTPFilesRemaining)
        Me.grpOTP.Controls.Add(Me.cmbOTPmedia)
        Me.grpOTP.Controls.Add(Me.lblOTPFilesRemaining1)
        Me.grpOTP.Controls.Add(Me.lblOTPFilesRemaining2)
        Me.grpOTP.Controls.Add(Me.lblOTPFilesRemaining3)
        Me.grpOTP.Controls.Add(Me.lblOTPFilesRemaining4)
        Me.grpOTP.Controls.Add(Me.labelMaxBytesFoundInOTPfile)
        Me.grpOTP.Controls.Add(Me.lblNeededOTPmedia)
        Me.grpOTP.Controls.Add(Me.lblSelectedOTPmedia)
        Me.grpOTP.Controls.Add(Me.lblOTPmedia)
        Me.grpOTP.Controls.Add(Me.textboxNeededOTPmedia)
        Me.grpOTP.Controls.Add(Me.textboxOTPmedia)
        Me.grpOTP.Controls.Add(Me.textboxOTPFilesRemaining)
        Me.grpOTP.Location = New System.Drawing.Point(24, 104)
        Me.grpOTP.Name = "grpOTP"
        Me.grpOTP.Size = New System.Drawing.Size(328, 208)
        Me.grpOTP.TabIndex = 2
        Me.grpOTP.TabStop = False
        Me.grpOTP.Text = "OTP Section"
        '
        'cmbOTPmedia
        '
        Me.cmbOTPmedia.BackColor = System.Drawing.SystemColors.Control
        Me.cmbOTPmedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOTPmedia.FormattingEnabled = True
        Me.cmbOTPmedia.Location = New System.Drawing.Point(168, 48)
        Me.cmbOTPmedia.Name = "cmbOTPmedia"
        Me.cmbOTPmedia.Size = New System.Drawing.Size(136, 21)
        Me.cmbOTPmedia.TabIndex = 2
        '
        'lblOTPFilesRemaining1
        '
        Me.lblOTPFilesRemaining1.AutoSize = True
        Me.lblOTPFilesRemaining1.Location = New System.Drawing.Point(64, 96)
        Me.lblOTPFilesRemaining1.Name = "lblOTPFilesRemaining1"
        Me.lblOTPFilesRemaining1.Size = New System.Drawing.Size(44, 13)
        Me.lblOTPFilesRemaining1.TabIndex = 14
        Me.lblOTPFilesRemaining1.Text = "Unused"
        '
        'lblOTPFilesRemaining2
        '
        Me.lblOTPFilesRemaining2.AutoSize = True
        Me.lblOTPFilesRemaining2.Location = New System.Drawing.Point(64, 112)
        Me.lblOTPFilesRemaining2.Name = "lblOTPFilesRemaining2"
        Me.lblOTPFilesRemaining2.Size = New System.Drawing.Size(29, 13)
        Me.lblOTPFilesRemaining2.TabIndex = 13
        Me.lblOTPFilesRemaining2.Text = "OTP"
        '
        'lblOTPFilesRemaining3
        '
        Me.lblOTPFilesRemaining3.AutoSize = True
        Me.lblOTPFilesRemaining3.Location = New System.Drawing.Point(64, 128)
        Me.lblOTPFilesRemaining3.Name = "lblOTPFilesRemaining3"
        Me.lblOTPFilesRemaining3.Size = New System.Drawing.Size(33, 13)
        Me.lblOTPFilesRemaining3.TabIndex = 12
        Me.lblOTPFilesRemaining3.Text = "Bytes"
        '
        'lblOTPFilesRemaining4
        '
        Me.lblOTPFilesRemaining4.AutoSize = True
        Me.lblOTPFilesRemaining4.Location = New System.Drawing.Point(64, 144)
        Me.lblOTPFilesRemaining4.Name = "lblOTPFilesRemaining4"
        Me.lblOTPFilesRemaining4.Size = New System.Drawing.Size(60, 13)
        Me.lblOTPFilesRemaining4.TabIndex = 11
        Me.lblOTPFilesRemaining4.Text = "Remaining:"
        '
        'labelMaxBytesFoundInOTPfile
        '
        Me.labelMaxBytesFoundInOTPfile.AutoSize = True
        Me.labelMaxBytesFoundInOTPfile.Location = New System.Drawing.Point(64, 32)
        Me.labelMaxBytesFoundInOTPfile.Name = "labelMaxBytesFoundInOTPfile"
        Me.labelMaxBytesFoundInOTPfile.Size = New System.Drawing.Size(13, 13)
        Me.labelMaxBytesFoundInOTPfile.TabIndex = 10
        Me.labelMaxBytesFoundInOTPfile.Text = "0"
        '
        'lblNeededOTPmedia
        '
        Me.lblNeededOTPmedia.AutoSize = True
        Me.lblNeededOTPmedia.Location = New System.Drawing.Point(165, 146)
        Me.lblNeededOTPmedia.Name = "lblNeededOTPmedia"
        Me.lblNeededOTPmedia.Size = New System.Drawing.Size(105, 13)
        Me.lblNeededOTPmedia.TabIndex = 8
        Me.lblNeededOTPmedia.Text = "Needed OTP Media:"
        '
        'lblSelectedOTPmedia
        '
        Me.lblSelectedOTPmedia.AutoSize = True
        Me.lblSelectedOTPmedia.Location = New System.Drawing.Point(163, 88)
        Me.lblSelectedOTPmedia.Name = "lblSelectedOTPmedia"
        Me.lblSelectedOTPmedia.Size = New System.Drawing.Size(109, 13)
        Me.lblSelectedOTPmedia.TabIndex = 7
        Me.lblSelectedOTPmedia.Text = "Selected OTP Media:"
        '
        'lblOTPmedia
        '
        Me.lblOTPmedia.AutoSize = True
        Me.lblOTPmedia.Location = New System.Drawing.Point(160, 32)
        Me.lblOTPmedia.Name = "lblOTPmedia"
        Me.lblOTPmedia.Size = New System.Drawing.Size(119, 13)
        Me.lblOTPmedia.TabIndex = 6
        Me.lblOTPmedia.Text = " Select OTP File Media:"
        '
        'textboxNeededOTPmedia
        '
        Me.textboxNeededOTPmedia.Location = New System.Drawing.Point(168, 160)
        Me.textboxNeededOTPmedia.Name = "textboxNeededOTPmedia"
        Me.textboxNeededOTPmedia.ReadOnly = True
        Me.textboxNeededOTPmedia.Size = New System.Drawing.Size(136, 20)
        Me.textboxNeededOTPmedia.TabIndex = 4
        Me.textboxNeededOTPmedia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'textboxOTPmedia
        '
        Me.textboxOTPmedia.BackColor = System.Drawing.SystemColors.Control
        Me.textboxOTPmedia.Location = New System.Drawing.Point(168, 104)
        Me.textboxOTPmedia.Name = "textboxOTPmedia"
        Me.textboxOTPmedia.ReadOnly = True
        Me.textboxOTPmedia.Size = New System.Drawing.Size(136, 20)
        Me.textboxOTPmedia.TabIndex = 3
        Me.textboxOTPmedia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'textboxOTPFilesRemaining
        '
        Me.textboxOTPFilesRemaining.BackColor = System.Drawing.SystemColors.Control
        Me.textboxOTPFilesRemaining.Enabled = False
        Me.textboxOTPFilesRemaining.Location = New System.Drawing.Point(64, 160)
        Me.textboxOTPFilesRemaining.Name = "textboxOTPFilesRemaining"
        Me.textboxOTPFilesRemaining.ReadOnly = True
        Me.textboxOTPFilesRemaining.Size = New System.Drawing.Size(80, 20)
        Me.textboxOTPFilesRemaining.TabIndex = 1
        Me.textboxOTPFilesRemaining.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'textboxFileExtension
        '
        Me.textboxFileExtension.BackColor = System.Drawing.SystemColors.Control
        Me.textboxFileExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textboxFileExtension.Location = New System.Drawing.Point(376, 184)
        Me.textboxFileExtension.Name = "textboxFileExtension"
        Me.textboxFileExtension.ReadOnly = True
        Me.textboxFileExtension.Size = New System.Drawing.Size(322, 20)
        Me.textboxFileExtension.TabIndex = 3
        '
        'buttonStart
        '
        Me.buttonStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buttonStart.ImageIndex = 0
        Me.buttonStart.ImageList = Me.imageListCryptra
        Me.buttonStart.Location = New System.Drawing.Point(376, 288)
        Me.buttonStart.Name = "buttonStart"
        Me.buttonStart.Size = New System.Drawing.Size(112, 88)
        Me.buttonStart.TabIndex = 5
        Me.buttonStart.Text = "Encrypt"
        Me.buttonStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buttonStart.UseVisualStyleBackColor = True
        '
        'imageListCryptra
        '
        Me.imageListCryptra.ImageStream = CType(resources.GetObject("imageListCryptra.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageListCryptra.TransparentColor = System.Drawing.Color.Transparent
        Me.imageListCryptra.Images.SetKeyName(0, "Encryption48x48.png")
        Me.imageListCryptra.Images.SetKeyName(1, "Decryption48x48.png")
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.Location = New System.Drawing.Point(624, 288)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 88)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Browse for Filename to Encrypt/Decrypt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(722, 24)
        Me.MenuStrip1.TabIndex = 8
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MailSetupToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripMenuItem1.Text = "Tools"
        '
        'MailSetupToolStripMenuItem
        '
        Me.MailSetupToolStripMenuItem.Enabled = False
        Me.MailSetupToolStripMenuItem.Name = "MailSetupToolStripMenuItem"
        Me.MailSetupToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.MailSetupToolStripMenuItem.Text = "eMail Setup"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewChangeLogToolStripMenuItem, Me.HelpContextToolStripMenuItem, Me.ToolStripSeparator1, Me.UpdatesMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ViewChangeLogToolStripMenuItem
        '
        Me.ViewChangeLogToolStripMenuItem.Name = "ViewChangeLogToolStripMenuItem"
        Me.ViewChangeLogToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ViewChangeLogToolStripMenuItem.Text = "View Change Log"
        '
        'HelpContextToolStripMenuItem
        '
        Me.HelpContextToolStripMenuItem.Name = "HelpContextToolStripMenuItem"
        Me.HelpContextToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.HelpContextToolStripMenuItem.Text = "View Help"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'UpdatesMenuItem
        '
        Me.UpdatesMenuItem.Name = "UpdatesMenuItem"
        Me.UpdatesMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.UpdatesMenuItem.Text = "Check for Updates"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AboutToolStripMenuItem.Text = "About Cryptra"
        '
        'pbrProgress
        '
        Me.pbrProgress.BackColor = System.Drawing.SystemColors.Control
        Me.pbrProgress.Location = New System.Drawing.Point(376, 240)
        Me.pbrProgress.Maximum = 10000000
        Me.pbrProgress.Name = "pbrProgress"
        Me.pbrProgress.Size = New System.Drawing.Size(320, 24)
        Me.pbrProgress.TabIndex = 9
        '
        'lblFileExtension
        '
        Me.lblFileExtension.AutoSize = True
        Me.lblFileExtension.Location = New System.Drawing.Point(376, 168)
        Me.lblFileExtension.Name = "lblFileExtension"
        Me.lblFileExtension.Size = New System.Drawing.Size(110, 13)
        Me.lblFileExtension.TabIndex = 10
        Me.lblFileExtension.Text = "Output File Extension:"
        '
        'labelProgressBar
        '
        Me.labelProgressBar.AutoSize = True
        Me.labelProgressBar.Location = New System.Drawing.Point(376, 224)
        Me.labelProgressBar.MinimumSize = New System.Drawing.Size(300, 13)
        Me.labelProgressBar.Name = "labelProgressBar"
        Me.labelProgressBar.Size = New System.Drawing.Size(300, 13)
        Me.labelProgressBar.TabIndex = 11
        Me.labelProgressBar.Text = "Encryption / Decryption Progress:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'buttonSendMail
        '
        Me.buttonSendMail.Enabled = False
        Me.buttonSendMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonSendMail.Image = CType(resources.GetObject("buttonSendMail.Image"), System.Drawing.Image)
        Me.buttonSendMail.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.buttonSendMail.Location = New System.Drawing.Point(512, 288)
        Me.buttonSendMail.Name = "buttonSendMail"
        Me.buttonSendMail.Size = New System.Drawing.Size(88, 88)
        Me.buttonSendMail.TabIndex = 6
        Me.buttonSendMail.Text = "Send"
        Me.buttonSendMail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.buttonSendMail.UseVisualStyleBackColor = True
        '
        'textboxElapsedTime
        '
        Me.textboxElapsedTime.Enabled = False
        Me.textboxElapsedTime.Location = New System.Drawing.Point(392, 80)
        Me.textboxElapsedTime.Name = "textboxElapsedTime"
        Me.textboxElapsedTime.Size = New System.Drawing.Size(208, 20)
        Me.textboxElapsedTime.TabIndex = 13
        Me.textboxElapsedTime.Text = "For timing test only."
        Me.textboxElapsedTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.textboxElapsedTime.Visible = False
        '
        'checkboxUseCompression
        '
        Me.checkboxUseCompression.AutoSize = True
        Me.checkboxUseCompression.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkboxUseCompression.Enabled = False
        Me.checkboxUseCompression.Location = New System.Drawing.Point(244, 320)
        Me.checkboxUseCompression.Name = "checkboxUseCompression"
        Me.checkboxUseCompression.Size = New System.Drawing.Size(108, 17)
        Me.checkboxUseCompression.TabIndex = 4
        Me.checkboxUseCompression.Text = "Use Compression"
        Me.checkboxUseCompression.UseVisualStyleBackColor = True
        '
        'textboxOutputFileDir
        '
        Me.textboxOutputFileDir.BackColor = System.Drawing.SystemColors.Control
        Me.textboxOutputFileDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textboxOutputFileDir.Location = New System.Drawing.Point(376, 128)
        Me.textboxOutputFileDir.Name = "textboxOutputFileDir"
        Me.textboxOutputFileDir.ReadOnly = True
        Me.textboxOutputFileDir.Size = New System.Drawing.Size(224, 20)
        Me.textboxOutputFileDir.TabIndex = 15
        '
        'buttonSelectOutputDir
        '
        Me.buttonSelectOutputDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonSelectOutputDir.Location = New System.Drawing.Point(608, 128)
        Me.buttonSelectOutputDir.Name = "buttonSelectOutputDir"
        Me.buttonSelectOutputDir.Size = New System.Drawing.Size(90, 20)
        Me.buttonSelectOutputDir.TabIndex = 1
        Me.buttonSelectOutputDir.Text = "Select..."
        Me.buttonSelectOutputDir.UseVisualStyleBackColor = True
        '
        'labelOutputFileDir
        '
        Me.labelOutputFileDir.AutoSize = True
        Me.labelOutputFileDir.Location = New System.Drawing.Point(376, 112)
        Me.labelOutputFileDir.Name = "labelOutputFileDir"
        Me.labelOutputFileDir.Size = New System.Drawing.Size(106, 13)
        Me.labelOutputFileDir.TabIndex = 17
        Me.labelOutputFileDir.Text = "Output File Directory:"
        '
        'textboxBytesSaved
        '
        Me.textboxBytesSaved.BackColor = System.Drawing.SystemColors.Control
        Me.textboxBytesSaved.Enabled = False
        Me.textboxBytesSaved.Location = New System.Drawing.Point(24, 320)
        Me.textboxBytesSaved.Name = "textboxBytesSaved"
        Me.textboxBytesSaved.ReadOnly = True
        Me.textboxBytesSaved.Size = New System.Drawing.Size(80, 20)
        Me.textboxBytesSaved.TabIndex = 18
        Me.textboxBytesSaved.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'labelBytesSaved
        '
        Me.labelBytesSaved.Enabled = False
        Me.labelBytesSaved.Location = New System.Drawing.Point(24, 344)
        Me.labelBytesSaved.MaximumSize = New System.Drawing.Size(160, 30)
        Me.labelBytesSaved.MinimumSize = New System.Drawing.Size(160, 30)
        Me.labelBytesSaved.Name = "labelBytesSaved"
        Me.labelBytesSaved.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelBytesSaved.Size = New System.Drawing.Size(160, 30)
        Me.labelBytesSaved.TabIndex = 19
        '
        'checkboxDeleteAfter
        '
        Me.checkboxDeleteAfter.AutoSize = True
        Me.checkboxDeleteAfter.Enabled = False
        Me.checkboxDeleteAfter.Location = New System.Drawing.Point(224, 344)
        Me.checkboxDeleteAfter.Name = "checkboxDeleteAfter"
        Me.checkboxDeleteAfter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.checkboxDeleteAfter.Size = New System.Drawing.Size(128, 30)
        Me.checkboxDeleteAfter.TabIndex = 3
        Me.checkboxDeleteAfter.Text = "Securely Delete Input" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "File after Operation"
        Me.checkboxDeleteAfter.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.checkboxDeleteAfter.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        '
        'vpbrOTPFilesRemaining
        '
        Me.vpbrOTPFilesRemaining.BackColor = System.Drawing.SystemColors.Control
        Me.vpbrOTPFilesRemaining.Location = New System.Drawing.Point(24, 28)
        Me.vpbrOTPFilesRemaining.Name = "vpbrOTPFilesRemaining"
        Me.vpbrOTPFilesRemaining.Size = New System.Drawing.Size(32, 152)
        Me.vpbrOTPFilesRemaining.TabIndex = 16
        '
        'pbrOTPFilesRemaining
        '
        Me.pbrOTPFilesRemaining.Location = New System.Drawing.Point(19, 32)
        Me.pbrOTPFilesRemaining.Name = "pbrOTPFilesRemaining"
        Me.pbrOTPFilesRemaining.Size = New System.Drawing.Size(29, 159)
        Me.pbrOTPFilesRemaining.TabIndex = 16
        '
        'frmCryptra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(722, 402)
        Me.Controls.Add(Me.checkboxDeleteAfter)
        Me.Controls.Add(Me.labelBytesSaved)
        Me.Controls.Add(Me.textboxBytesSaved)
        Me.Controls.Add(Me.labelOutputFileDir)
        Me.Controls.Add(Me.buttonSelectOutputDir)
        Me.Controls.Add(Me.textboxOutputFileDir)
        Me.Controls.Add(Me.checkboxUseCompression)
        Me.Controls.Add(Me.textboxElapsedTime)
        Me.Controls.Add(Me.buttonSendMail)
        Me.Controls.Add(Me.labelProgressBar)
        Me.Controls.Add(Me.lblFileExtension)
        Me.Controls.Add(Me.pbrProgress)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.buttonStart)
        Me.Controls.Add(Me.textboxFileExtension)
        Me.Controls.Add(Me.grpOTP)
        Me.Controls.Add(Me.buttonBrowse)
        Me.Controls.Add(Me.textboxInputFilename)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmCryptra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cryptra™ - Unbreakable Encryption"
        Me.grpOTP.ResumeLayout(False)
        Me.grpOTP.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents textboxInputFilename As System.Windows.Forms.TextBox
    Friend WithEvents buttonBrowse As System.Windows.Forms.Button
    Friend WithEvents grpOTP As System.Windows.Forms.GroupBox
    Friend WithEvents textboxFileExtension As System.Windows.Forms.TextBox
    Friend WithEvents buttonStart As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents textboxNeededOTPmedia As System.Windows.Forms.TextBox
    Friend WithEvents textboxOTPmedia As System.Windows.Forms.TextBox
    Friend WithEvents textboxOTPFilesRemaining As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pbrProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblNeededOTPmedia As System.Windows.Forms.Label
    Friend WithEvents lblSelectedOTPmedia As System.Windows.Forms.Label
    Friend WithEvents lblOTPmedia As System.Windows.Forms.Label
    Friend WithEvents lblFileExtension As System.Windows.Forms.Label
    Friend WithEvents labelProgressBar As System.Windows.Forms.Label
    Friend WithEvents labelMaxBytesFoundInOTPfile As System.Windows.Forms.Label
    Friend WithEvents lblOTPFilesRemaining1 As System.Windows.Forms.Label
    Friend WithEvents lblOTPFilesRemaining2 As System.Windows.Forms.Label
    Friend WithEvents lblOTPFilesRemaining3 As System.Windows.Forms.Label
    Friend WithEvents lblOTPFilesRemaining4 As System.Windows.Forms.Label
    Friend WithEvents cmbOTPmedia As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pbrOTPFilesRemaining As ClassVerticalProgressBar
    Friend WithEvents buttonSendMail As System.Windows.Forms.Button
    Friend WithEvents vpbrOTPFilesRemaining As ClassVerticalProgressBar
    Friend WithEvents imageListCryptra As System.Windows.Forms.ImageList
    Friend WithEvents MailSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpContextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents textboxElapsedTime As System.Windows.Forms.TextBox
    Friend WithEvents checkboxUseCompression As System.Windows.Forms.CheckBox
    Friend WithEvents textboxOutputFileDir As System.Windows.Forms.TextBox
    Friend WithEvents buttonSelectOutputDir As System.Windows.Forms.Button
    Friend WithEvents labelOutputFileDir As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowserDialog2 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents textboxBytesSaved As System.Windows.Forms.TextBox
    Friend WithEvents labelBytesSaved As System.Windows.Forms.Label
    Friend WithEvents checkboxDeleteAfter As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents UpdatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewChangeLogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
