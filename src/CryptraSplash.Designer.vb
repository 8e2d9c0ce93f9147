<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CryptraSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                My.Application.SplashScreen = Nothing
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CryptraSplash))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labelVersion = New System.Windows.Forms.Label()
        Me.labelCopyright = New System.Windows.Forms.Label()
        Me.progressbarSplash = New System.Windows.Forms.ProgressBar()
        Me.labelCompanyURL = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(256, 256)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Verdana", 36.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label1.Location = New System.Drawing.Point(256, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 72)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Cryptra™"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labelVersion
        '
        Me.labelVersion.Location = New System.Drawing.Point(272, 136)
        Me.labelVersion.Name = "labelVersion"
        Me.labelVersion.Size = New System.Drawing.Size(259, 15)
        Me.labelVersion.TabIndex = 3
        Me.labelVersion.Text = "XXXXX"
        Me.labelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labelCopyright
        '
        Me.labelCopyright.Location = New System.Drawing.Point(272, 166)
        Me.labelCopyright.Name = "labelCopyright"
        Me.labelCopyright.Size = New System.Drawing.Size(259, 15)
        Me.labelCopyright.TabIndex = 4
        Me.labelCopyright.Text = "XXXX"
        Me.labelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'progressbarSplash
        '
        Me.progressbarSplash.BackColor = System.Drawing.Color.Honeydew
        Me.progressbarSplash.ForeColor = System.Drawing.SystemColors.Desktop
        Me.progressbarSplash.Location = New System.Drawing.Point(275, 226)
        Me.progressbarSplash.Name = "progressbarSplash"
        Me.progressbarSplash.Size = New System.Drawing.Size(256, 17)
        Me.progressbarSplash.TabIndex = 5
        Me.progressbarSplash.Value = 50
        '
        'labelCompanyURL
        '
        Me.labelCompanyURL.Location = New System.Drawing.Point(272, 195)
        Me.labelCompanyURL.Name = "labelCompanyURL"
        Me.labelCompanyURL.Size = New System.Drawing.Size(259, 15)
        Me.labelCompanyURL.TabIndex = 6
        Me.labelCompanyURL.Text = "XXX"
        Me.labelCompanyURL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CryptraSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.ClientSize = New System.Drawing.Size(554, 255)
        Me.ControlBox = False
        Me.Controls.Add(Me.labelCompanyURL)
        Me.Controls.Add(Me.progressbarSplash)
        Me.Controls.Add(Me.labelCopyright)
        Me.Controls.Add(Me.labelVersion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CryptraSplash"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labelVersion As System.Windows.Forms.Label
    Friend WithEvents labelCopyright As System.Windows.Forms.Label
    Friend WithEvents progressbarSplash As System.Windows.Forms.ProgressBar
    Friend WithEvents labelCompanyURL As System.Windows.Forms.Label

End Class
