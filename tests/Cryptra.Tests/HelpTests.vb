''' <summary>
''' Clicks the help, change log, about and update menu items on the main form and checks what each
''' one shows, with FormHarness answering the message boxes. The update test points the version URL
''' at a local temp file, so the check needs no network, and it restores the URL afterwards.
''' </summary>
Public Class HelpTests

    <Fact>
    Public Sub HelpAndChangeLogShowTheirText()
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim texts As New List(Of String)
                ' The poll timer reads and closes each modal text window, which lets PerformClick
                ' return.
                harness.OnDialog = Sub(dialog)
                                       texts.Add(dialog.Controls.OfType(Of RichTextBox)().Single().Text)
                                       dialog.Close()
                                   End Sub
                Dim form = harness.ShowMainForm()
                form.HelpContextToolStripMenuItem.PerformClick()
                form.ViewChangeLogToolStripMenuItem.PerformClick()
                ' Neither item shows a message box.
                Assert.Empty(harness.Messages)
                Assert.StartsWith("Cryptra Help", texts(0))
                Assert.StartsWith("Cryptra Change Log", texts(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTheRunningVersion()
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                ' PerformClick returns with the about box still visible, so the box is shown
                ' without blocking.
                form.AboutToolStripMenuItem.PerformClick()
                Dim about = Global.Cryptra.My.MyProject.Forms.frmAboutCryptra
                Assert.True(about.Visible)
                ' The label must match the version of the assembly that holds frmCryptra.
                Assert.Equal("Version " & GetType(Global.Cryptra.frmCryptra).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
                Assert.Equal("Cryptra", about.LabelProductName.Text)
                about.OKButton.PerformClick()
                Assert.False(about.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesComparesTheVersionFileWithTheRunningVersion()
        Dim versionFile = Path.GetTempFileName()
        Dim savedURL = stringCryptraVersionInfoURL
        stringCryptraVersionInfoURL = New Uri(versionFile).AbsoluteUri
        Try
            ' Every box is answered No, so the new version is not taken up and the main form stays
            ' open.
            FormHarness.Run(Function(text) DialogResult.No,
                Sub(harness)
                    Dim form = harness.ShowMainForm()
                    ' A version file equal to the running version gives the latest-version
                    ' message.
                    File.WriteAllText(versionFile, stringCryptraCurrentVersion)
                    form.UpdatesMenuItem.PerformClick()
                    File.WriteAllText(versionFile, "99.0.0.0")
                    form.UpdatesMenuItem.PerformClick()
                    Assert.Equal(2, harness.Messages.Count)
                    Assert.Equal("You are using the latest version.", harness.Messages(0))
                    Assert.StartsWith("New version available.", harness.Messages(1))
                    Assert.Contains("99.0.0.0", harness.Messages(1))
                    Assert.True(form.Visible)
                End Sub)
        Finally
            stringCryptraVersionInfoURL = savedURL
        End Try
    End Sub
End Class
