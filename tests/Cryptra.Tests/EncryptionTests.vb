Public Class EncryptionTests

    Private Shared Function WriteTextFile(ByVal fileName As String, ByVal lines As Integer) As String
        Dim random As New Random(lines)
        File.WriteAllLines(fileName, Enumerable.Range(1, lines).Select(Function(i) String.Concat(Enumerable.Range(1, 8).Select(Function(j) random.Next().ToString("x8")))))
        Return fileName
    End Function

    <Theory>
    <InlineData(False, 17000)>
    <InlineData(True, 33000)>
    Public Sub EncryptThenDecryptGivesBackEachFile(ByVal compress As Boolean, ByVal largeFileLines As Integer)
        Dim medium As New OtpMedium(4000000)
        Dim small = WriteTextFile(Path.Combine(medium.Folder, "small.txt"), 20)
        Dim large = WriteTextFile(Path.Combine(medium.Folder, "large.txt"), largeFileLines)
        Dim outputFolder = Directory.CreateDirectory(Path.Combine(medium.Folder, "out")).FullName
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                For Each plainFile In {small, large}
                    OtpMedium.Browse(form, plainFile)
                    form.checkboxUseCompression.Checked = compress
                    medium.GiveState(form)
                    form.buttonStart.PerformClick()
                Next
                Dim indexAfterEncryption = medium.ReadIndex()
                Assert.True(indexAfterEncryption > 1000000)
                For Each plainFile In {small, large}
                    medium.Run(form, Path.ChangeExtension(plainFile, "cryptra"), outputFolder)
                    Assert.Equal(File.ReadAllBytes(plainFile), File.ReadAllBytes(Path.Combine(outputFolder, Path.GetFileName(plainFile))))
                Next
                Assert.Equal({"File successfully encrypted.", "File successfully encrypted.", "File successfully decrypted.", "File successfully decrypted."}, harness.Messages)
                Assert.Equal(indexAfterEncryption, medium.ReadIndex())
            End Sub)
    End Sub

    <Fact>
    Public Sub TamperedFileIsWrittenButNotSuccessfullyDecrypted()
        Dim medium As New OtpMedium(100000)
        Dim plainFile = WriteTextFile(Path.Combine(medium.Folder, "plain.txt"), 5)
        Dim outputFolder = Directory.CreateDirectory(Path.Combine(medium.Folder, "out")).FullName
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                medium.Run(form, plainFile)
                Dim encryptedFile = Path.ChangeExtension(plainFile, "cryptra")
                Dim encryptedBytes = File.ReadAllBytes(encryptedFile)
                encryptedBytes(100) = encryptedBytes(100) Xor CByte(1)
                File.WriteAllBytes(encryptedFile, encryptedBytes)
                medium.Run(form, encryptedFile, outputFolder)
                Assert.StartsWith("File written but NOT successfully decrypted", harness.Messages.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub BrowseRejectsACryptraFileNoLongerThanItsHeader()
        Dim medium As New OtpMedium(1000)
        Dim shortFile = Path.Combine(medium.Folder, "short.cryptra")
        File.WriteAllBytes(shortFile, New Byte(79) {})
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                OtpMedium.Browse(form, shortFile)
                Assert.Equal({"File corrupt or invalid."}, harness.Messages)
                Assert.Equal("", form.textboxInputFilename.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub IndexFilesFollowTheirRules()
        Dim medium As New OtpMedium(1000)
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = Global.Cryptra.My.MyProject.Forms.frmCryptra
                medium.WriteIndex(300)
                ' The backup .IDY restores a missing .IDX.
                File.Delete(medium.IndexFileName)
                Assert.Equal(300L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 1000))
                Assert.Equal(300L, medium.ReadIndex())
                ' Out of range.
                Assert.Equal(-1L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 200))
                ' An index is only moved forward, and a trial reset writes 0 to both files.
                form.int64MaxBytesFoundInOTPfile = 1000
                Assert.Equal("Success", form.fncUpdateOTPindexFile(medium.IndexFileName, 100))
                Assert.Equal(300L, medium.ReadIndex())
                booTrialResetIDX = True
                Assert.Equal("Success", form.fncUpdateOTPindexFile(medium.IndexFileName, 0))
                booTrialResetIDX = False
                Assert.Equal(0L, medium.ReadIndex())
                Assert.Equal(0L, CLng(File.ReadAllText(medium.IndexFileName2)) Xor OtpMedium.IndexXorMask)
                ' Both missing.
                File.Delete(medium.IndexFileName)
                File.Delete(medium.IndexFileName2)
                Assert.Equal(-1L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 1000))
                Assert.Equal(2, harness.Messages.Count)
            End Sub)
    End Sub
End Class
