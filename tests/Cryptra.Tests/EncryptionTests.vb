''' <summary>
''' Drives the main form end to end through OtpMedium and FormHarness. Each test builds a temp OTP
''' medium and runs its body on the UI thread, with a fixed answer for each message box. The body
''' chooses the input file as Browse does, gives the form the state a passed medium check leaves,
''' and clicks Start. The assertions check the files written, the messages shown in order, and the
''' index stored on the medium. The tests share program-wide variables such as stringOutputFileDir,
''' stringTempWorkFilename and booTrialResetIDX, so they rely on the harness running them one at a
''' time.
''' </summary>
Public Class EncryptionTests

    Private Shared Function WriteTextFile(ByVal fileName As String, ByVal lines As Integer) As String
        ' Seeding with the line count gives the same content for a given size on every run; each
        ' line is eight Random.Next values written as eight hex digits each, 64 characters in all.
        Dim random As New Random(lines)
        File.WriteAllLines(fileName, Enumerable.Range(1, lines).Select(Function(i) String.Concat(Enumerable.Range(1, 8).Select(Function(j) random.Next().ToString("x8")))))
        Return fileName
    End Function

    <Theory>
    <InlineData(False, 17000)>
    <InlineData(True, 33000)>
    Public Sub EncryptThenDecryptGivesBackEachFile(ByVal compress As Boolean, ByVal largeFileLines As Integer)
        ' 17000 lines of 64 characters come to over 1.1 MB, past the million checked after
        ' encryption; hex text shrinks when compressed, and the compressed case writes 33000
        ' lines.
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
                    ' GiveState reads the index again before each Start, so the second file is
                    ' encrypted with pad bytes after those the first file used.
                    medium.GiveState(form)
                    form.buttonStart.PerformClick()
                Next
                Dim indexAfterEncryption = medium.ReadIndex()
                Assert.True(indexAfterEncryption > 1000000)
                form.checkboxUseCompression.Checked = False    ' as at a fresh start; decryption follows the file's header
                For Each plainFile In {small, large}
                    ' Decryption writes to the output folder, and the assertion expects the plain
                    ' file's original name, extension included, though only the .cryptra name was
                    ' given.
                    medium.Run(form, Path.ChangeExtension(plainFile, "cryptra"), outputFolder)
                    Assert.Equal(File.ReadAllBytes(plainFile), File.ReadAllBytes(Path.Combine(outputFolder, Path.GetFileName(plainFile))))
                    ' No temp work file may remain after a decryption, compressed or not.
                    Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), stringTempWorkFilename)))
                Next
                Assert.Equal({"File successfully encrypted.", "File successfully encrypted.", "File successfully decrypted.", "File successfully decrypted."}, harness.Messages)
                ' Decrypting leaves the index where encryption put it.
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
                ' One bit of byte 100 is flipped; decryption still writes its output, but the last
                ' message reports it as not successful.
                encryptedBytes(100) = encryptedBytes(100) Xor CByte(1)
                File.WriteAllBytes(encryptedFile, encryptedBytes)
                medium.Run(form, encryptedFile, outputFolder)
                Assert.StartsWith("File written but NOT successfully decrypted", harness.Messages.Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub EncryptedFileIsNamedFromTheInputFileInItsFolder()
        Dim medium As New OtpMedium(1000)
        ' A folder name with a dot holds a file with no extension; the encrypted name gets
        ' .cryptra appended, so the folder's dot is not taken as the file's extension.
        Dim dottedFolder = Directory.CreateDirectory(Path.Combine(medium.Folder, "notes.2026")).FullName
        File.WriteAllText(Path.Combine(dottedFolder, "README"), "no extension")
        File.WriteAllText(Path.Combine(medium.Folder, "doc.txt"), "relative name")
        Dim currentDirectory = Environment.CurrentDirectory
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim form = harness.ShowMainForm()
                medium.Run(form, Path.Combine(dottedFolder, "README"))
                Assert.True(File.Exists(Path.Combine(dottedFolder, "README.cryptra")))
                OtpMedium.Browse(form, Path.Combine(dottedFolder, "README.cryptra"))
                ' Browsing the encrypted file shows the extension recorded for it, which is empty
                ' here.
                Assert.Equal("", form.textboxFileExtension.Text)
                ' A name relative to the current folder, as on a command line.
                Environment.CurrentDirectory = medium.Folder
                ' CurrentDirectory is process-wide, so Finally restores it even when Run throws.
                Try
                    medium.Run(form, "doc.txt")
                Finally
                    Environment.CurrentDirectory = currentDirectory
                End Try
                ' The relative name is encrypted to doc.cryptra in the folder it was resolved
                ' against.
                Assert.True(File.Exists(Path.Combine(medium.Folder, "doc.cryptra")))
            End Sub)
    End Sub

    <Fact>
    Public Sub DecliningTheOverwriteAndCancellingTheNewNameKeepsTheExistingFile()
        Dim medium As New OtpMedium(1000)
        Dim plainFile = WriteTextFile(Path.Combine(medium.Folder, "plain.txt"), 5)
        Dim outputFolder = Directory.CreateDirectory(Path.Combine(medium.Folder, "out")).FullName
        Dim existingFile = Path.Combine(outputFolder, "plain.txt")
        File.WriteAllText(existingFile, "keep me")
        ' Only the overwrite question is answered No; every other box gets OK.
        FormHarness.Run(Function(text) If(text.StartsWith("File exists"), DialogResult.No, DialogResult.OK),
            Sub(harness)
                ' The poll timer cancels the dialog that asks for a new file name as soon as it
                ' sees it.
                harness.OnDialog = Sub(dialog) If dialog.Text.StartsWith("Select a new file name") Then dialog.DialogResult = DialogResult.Cancel
                Dim form = harness.ShowMainForm()
                medium.Run(form, plainFile)
                medium.Run(form, Path.ChangeExtension(plainFile, "cryptra"), outputFolder)
                Assert.Equal("keep me", File.ReadAllText(existingFile))
                ' No message follows the cancelled dialog, and the existing file keeps its text.
                Assert.Equal({"File successfully encrypted.", "File exists.  Overwrite?"}, harness.Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub CompressionThatFailsStopsTheEncryption()
        Dim medium As New OtpMedium(1000)
        Dim plainFile = WriteTextFile(Path.Combine(medium.Folder, "plain.txt"), 5)
        ' The compression's temp file can't be written where a folder holds its name.
        Dim tempWorkFile = Path.Combine(Path.GetTempPath(), stringTempWorkFilename)
        ' Any file of that name is removed first, because CreateDirectory fails on a path that a
        ' file holds.
        File.Delete(tempWorkFile)
        Directory.CreateDirectory(tempWorkFile)
        Try
            FormHarness.Run(Function(text) DialogResult.OK,
                Sub(harness)
                    Dim form = harness.ShowMainForm()
                    OtpMedium.Browse(form, plainFile)
                    form.checkboxUseCompression.Checked = True
                    medium.GiveState(form)
                    form.buttonStart.PerformClick()
                    Assert.StartsWith("Compression failed.", harness.Messages.Single())
                    Assert.False(File.Exists(Path.ChangeExtension(plainFile, "cryptra")))
                    ' A failure before encryption leaves no output and uses no pad bytes.
                    Assert.Equal(0L, medium.ReadIndex())
                End Sub)
        Finally
            ' The folder is removed even on failure, so later tests can write the temp file.
            Directory.Delete(tempWorkFile, True)
        End Try
    End Sub

    <Fact>
    Public Sub CompressionDeclinedForNoGainLeavesNoTempFile()
        Dim medium As New OtpMedium(1000)
        Dim randomFile = Path.Combine(medium.Folder, "random.bin")
        ' The first 200 pad bytes are random, so compressing them gains nothing and the program
        ' asks; answering No still ends in a successful encryption.
        File.WriteAllBytes(randomFile, File.ReadAllBytes(medium.OtpFileName).Take(200).ToArray())
        FormHarness.Run(Function(text) If(text.StartsWith("File compression resulted in negative gain"), DialogResult.No, DialogResult.OK),
            Sub(harness)
                Dim form = harness.ShowMainForm()
                OtpMedium.Browse(form, randomFile)
                form.checkboxUseCompression.Checked = True
                medium.GiveState(form)
                form.buttonStart.PerformClick()
                Assert.Equal("File successfully encrypted.", harness.Messages.Last())
                Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), stringTempWorkFilename)))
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
                ' The rejected name is cleared from the box.
                Assert.Equal("", form.textboxInputFilename.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub IndexFilesFollowTheirRules()
        Dim medium As New OtpMedium(1000)
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                ' The main form is used only for its functions here and is never shown.
                Dim form = Global.Cryptra.My.MyProject.Forms.frmCryptra
                medium.WriteIndex(300)
                ' The backup .IDY restores a missing .IDX.
                File.Delete(medium.IndexFileName)
                ' With the .IDX gone, the value comes from the .IDY, and the read after it shows
                ' that the .IDX was written again.
                Assert.Equal(300L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 1000))
                Assert.Equal(300L, medium.ReadIndex())
                ' Out of range.
                Assert.Equal(-1L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 200))
                ' An index is only moved forward, and a trial reset writes 0 to both files.
                form.int64MaxBytesFoundInOTPfile = 1000
                ' A value below the stored 300 returns Success but leaves the index at 300.
                Assert.Equal("Success", form.fncUpdateOTPindexFile(medium.IndexFileName, 100))
                Assert.Equal(300L, medium.ReadIndex())
                ' The trial-reset flag lets 0 be written; it is cleared straight after because it
                ' is program-wide state.
                booTrialResetIDX = True
                Assert.Equal("Success", form.fncUpdateOTPindexFile(medium.IndexFileName, 0))
                booTrialResetIDX = False
                Assert.Equal(0L, medium.ReadIndex())
                ' The .IDY holds the reset too, decoded with the same XOR mask.
                Assert.Equal(0L, CLng(File.ReadAllText(medium.IndexFileName2)) Xor OtpMedium.IndexXorMask)
                ' Both missing.
                File.Delete(medium.IndexFileName)
                File.Delete(medium.IndexFileName2)
                Assert.Equal(-1L, form.fncGetLastOTPByteUsed(medium.IndexFileName, medium.IndexFileName2, 1000))
                ' These calls showed two message boxes in all.
                Assert.Equal(2, harness.Messages.Count)
            End Sub)
    End Sub
End Class
