''' <summary>
''' Drives the main form through FormHarness with secure delete ticked and checks how the erase
''' outcome is reported. Both tests answer the "OK to delete" prompt with Yes and other prompts with
''' OK, click Start, then poll the harness's collected messages. The first expects the plain file
''' gone and the .cryptra file present; the second deletes the file while answering, so the erase
''' must be reported as not done.
''' </summary>
Public Class SecureDeleteTests

    <Fact>
    Public Sub StartWithSecureDeleteAndYesRemovesTheInputFile()
        Dim medium As New OtpMedium(10000)
        Dim plainFile = Path.Combine(medium.Folder, "secret.txt")
        File.WriteAllText(plainFile, "secret")
        FormHarness.Run(Function(text) If(text.StartsWith("OK to delete"), DialogResult.Yes, DialogResult.OK),
            Sub(harness)
                Dim form = harness.ShowMainForm()
                OtpMedium.Browse(form, plainFile)
                form.checkboxDeleteAfter.Checked = True
                medium.GiveState(form)
                form.buttonStart.PerformClick()
                harness.WaitFor(Function() harness.Messages.Contains("File securely erased."))
                Assert.False(File.Exists(plainFile))
                ' ChangeExtension turns secret.txt into secret.cryptra in the same folder.
                Assert.True(File.Exists(Path.ChangeExtension(plainFile, "cryptra")))
            End Sub)
    End Sub

    <Fact>
    Public Sub EraseThatFailsIsNotReportedAsDone()
        Dim medium As New OtpMedium(10000)
        Dim plainFile = Path.Combine(medium.Folder, "secret.txt")
        File.WriteAllText(plainFile, "secret")
        ' The file is gone by the time the erase program runs.
        FormHarness.Run(Function(text)
                            If Not text.StartsWith("OK to delete") Then Return DialogResult.OK
                            File.Delete(plainFile)
                            Return DialogResult.Yes
                        End Function,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                OtpMedium.Browse(form, plainFile)
                form.checkboxDeleteAfter.Checked = True
                medium.GiveState(form)
                form.buttonStart.PerformClick()
                ' Waiting for a count of 3 means Last() reads the third message, not an earlier
                ' one.
                harness.WaitFor(Function() harness.Messages.Count = 3)
                Assert.Equal("File NOT securely erased.", harness.Messages.Last())
            End Sub)
    End Sub
End Class
