Imports System.Net
Imports System.Net.Sockets

Public Class MailTests

    <Fact>
    Public Sub SettingsSavedFromTheFormAreReadBackBySubGetMailSetup()
        Dim medium As New OtpMedium(1000)
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                ' What the medium selection does once the check has passed.
                stringOTPMailFileName = medium.MailFileName
                form.MailSetupToolStripMenuItem.Enabled = True
                ' No mail file exists yet at this point; the empty message list checked later
                ' shows that this read gives no message.
                subGetMailSetup()
                ' The setup form is shown without blocking, so its default instance can be filled
                ' in next.
                form.MailSetupToolStripMenuItem.PerformClick()
                Dim setup = Global.Cryptra.My.MyProject.Forms.frmMailSetupCryptra
                setup.checkboxMailEnable.Checked = True
                setup.textboxMailSender.Text = "me@example.org"
                setup.textboxMailTo.Text = "you@example.org"
                setup.radioMailOther.Checked = True
                setup.checkboxMailSSL.Checked = True
                setup.textboxMailServer.Text = "mail.example.org"
                setup.textboxMailServerPort.Text = "587"
                setup.textboxMailUserID.Text = "me"
                setup.textboxMailPwd.Text = "pass word"
                ' Save writes the file, reads it back and closes the form.
                setup.buttonMailSave.PerformClick()
                ' The settings are cleared so that the next read can only get them from the file.
                booleanMailEnabled = False
                stringMailPwd = ""
                subGetMailSetup()
                Assert.True(booleanMailEnabled)
                Assert.Equal({"me@example.org", "you@example.org", "Other", "mail.example.org", "me", "pass word"},
                             {stringMailSender, stringMailTo, stringMailType, stringMailServer, stringMailUserID, stringMailPwd})
                Assert.True(booleanMailSSL)
                Assert.Equal(587, int32MailServerPort)
                ' The password is not stored in clear text.
                Assert.DoesNotContain("pass word", File.ReadAllText(medium.MailFileName))
                ' Reopened, the form shows what was saved.
                form.MailSetupToolStripMenuItem.PerformClick()
                ' Closing a form shown without blocking disposes it, so the default instance is
                ' fetched again.
                setup = Global.Cryptra.My.MyProject.Forms.frmMailSetupCryptra
                Assert.True(setup.radioMailOther.Checked)
                Assert.Equal("587", setup.textboxMailServerPort.Text)
                setup.buttonMailCancel.PerformClick()
                Assert.Empty(harness.Messages)
                ' A medium that can't be read: the error is told and mail is off.
                stringOTPMailFileName = Path.Combine(medium.Folder, "gone", "R9012345.MAI")
                subGetMailSetup()
                Assert.False(booleanMailEnabled)
                Assert.Equal({"The drive you selected is not ready.  Make sure the drive contains valid media."}, harness.Messages)
            End Sub)
    End Sub

    ''' <summary>
    ''' A connection proves the server is accepting; a SocketException means it is not listening
    ''' yet, and any other exception passes to the caller.
    ''' </summary>
    Private Shared Function IsListening(ByVal port As Integer) As Boolean
        Try
            Using client As New TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    <Fact>
    Public Sub SendMailsTheEncryptedFileToTheServer()
        Dim medium As New OtpMedium(10000)
        Dim plainFile = Path.Combine(medium.Folder, "letter.txt")
        File.WriteAllText(plainFile, "A letter.")
        Dim mailbox = Path.Combine(medium.Folder, "mailbox")
        ' Port 0 makes the system choose a free port; the listener is stopped again so the mail
        ' server can bind that port.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        ' The SMTP server stand-in: Debian's aiosmtpd, delivering into a Maildir.
        Using server = Diagnostics.Process.Start("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{port} -c aiosmtpd.handlers.Mailbox {mailbox}")
            Try
                FormHarness.Run(Function(text) DialogResult.OK,
                    Sub(harness)
                        ' Pumps messages for up to 10 seconds until the server answers.
                        harness.WaitFor(Function() IsListening(port), 10)
                        ' The mail settings go directly into the program's variables: no SSL, and
                        ' an empty user and password.
                        booleanMailEnabled = True
                        booleanMailSSL = False
                        stringMailSender = "me@example.org"
                        stringMailTo = "you@example.org"
                        stringMailServer = "127.0.0.1"
                        int32MailServerPort = port
                        stringMailUserID = ""
                        stringMailPwd = ""
                        Dim form = harness.ShowMainForm()
                        medium.Run(form, plainFile)
                        ' The send button is enabled after the encryption.
                        Assert.True(form.buttonSendMail.Enabled)
                        form.buttonSendMail.PerformClick()
                        ' WaitFor pumps messages so the poll timer can record the mail result box,
                        ' for up to 30 seconds.
                        harness.WaitFor(Function() harness.Messages.Count = 2)
                        Assert.Equal({"File successfully encrypted.", "Mail successfully sent."}, harness.Messages)
                    End Sub)
                ' Exactly one message must have arrived.
                Dim message = File.ReadAllText(Directory.GetFiles(Path.Combine(mailbox, "new")).Single())
                Assert.Contains("Subject: Cryptra message.", message)
                Assert.Contains("letter.cryptra", message)
            Finally
                ' The server is stopped even when the test fails; Using then disposes the process
                ' object.
                server.Kill()
            End Try
        End Using
    End Sub
End Class
