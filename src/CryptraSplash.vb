Public NotInheritable Class CryptraSplash


#Region " Form Control and Progress "

    Private Sub CryptraSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.progressbarSplash.Style = ProgressBarStyle.Blocks
        Me.progressbarSplash.ForeColor = System.Drawing.SystemColors.Desktop

        Me.labelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.labelCopyright.Text = My.Application.Info.Copyright
        Me.labelCompanyURL.Text = "http://www.vendor.example"


    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ' End main form controls.

    Private Sub CryptraSplash_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' The loop below blocks the UI thread, so the labels must be painted now or they stay
        ' blank.
        Me.Refresh()
        Application.DoEvents()    'Under Mono, Refresh leaves the child labels to the message queue.

        ' This resets the designer value of 50 so the bar starts empty.
        Me.progressbarSplash.Value = 0
        Dim counter As Integer
        ' 100 steps of 30 ms hold the splash for about 3 seconds, plus the 50 ms pause after.
        For counter = 1 To 100 Step 1
            Me.progressbarSplash.Value = counter
                System.Threading.Thread.Sleep(30)
        Next counter

        System.Threading.Thread.Sleep(50)

    End Sub

#End Region

#Region " Links And Email "

    Private Sub labelVersion_Click(sender As System.Object, e As System.EventArgs) Handles labelVersion.Click

    End Sub

#End Region

End Class
