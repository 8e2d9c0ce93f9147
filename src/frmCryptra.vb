Imports System.IO
Imports Cryptra.fenratia.Security.Cryptography
Imports System.Net.Mail
Imports System.Net

Public Class frmCryptra

    Public Event SendCompleted As SendCompletedEventHandler
    Private mail As MailMessage

    ''' <summary>
    ''' Product name shown in mail text; it is also the first part of the string hashed to derive
    ''' the license key code.
    ''' </summary>
    Public Const stringALRORIOProductName As String = "Cryptra"
    Public Const stringPBRedLabel As String = "Encryption / Decryption Progress:"
    Public Const stringPBRencrypting As String = "Encryption Progress:"
    Public Const stringPBRdecrypting As String = "Decryption Progress:"
    Public Const stringPBRsendingMail As String = "Sending Mail..."
    ''' <summary>
    ''' Extension given to encrypted files. Its 7 characters match constEncryptedFNExtLen, and
    ''' decryption strips exactly that many characters from the file name before adding the saved
    ''' extension.
    ''' </summary>
    Public Const constEncryptedFNExt As String = "cryptra"
    Public Const constEncryptedFNExtLen As Integer = 7
    Public Const int32RegistrationKeyLength As Integer = 16
    ''' <summary>
    ''' Hex digit alphabet; the position of each character in it is that hex digit's value when the
    ''' key code is derived.
    ''' </summary>
    Public Const stringBaseHex As String = "0123456789ABCDEF"
    Public Const stringBaseGB As String = "$HJKLMNPRT?VWXYZ"
    ''' <summary>
    ''' The 32-symbol alphabet, made of the hex digits followed by stringBaseGB. Key code symbols
    ''' are picked from it by the sum of two hex digit values, which ranges from 0 to 30.
    ''' </summary>
    Public Const stringBase32GB As String = "0123456789ABCDEF$HJKLMNPRT?VWXYZ"
    Public Const intALRORIOFile As Integer = 1
    Public Const intDFLFile As Integer = 2
    Public Const intLogFile As Integer = 3
    Public Const intWorkFile As Integer = 7
    Public Const intOTPFile As Integer = 8
    Public Const intEncryptedFile As Integer = 9
    ''' <summary>
    ''' Length of the encrypted header: volume name 10 + security byte 1 + pad offset 10 + extension
    ''' 39 + CRC 8 + original size 12 = 80 bytes, giving field starts 0, 10, 11, 21, 60 and 68.
    ''' </summary>
    Public Const int64EncryptedFileHeaderLen As Long = 80
    ''' <summary>
    ''' Width of the saved-extension field in the header; the extension is padded with spaces to
    ''' this width and trimmed when read back.
    ''' </summary>
    Public Const intSavedWorkFileExtLen As Integer = 39
    Public Const intDriveTypeCD As Integer = 4
    ''' <summary>
    ''' Pad files larger than this make the drive-bar scale factor 4 instead of 1.
    ''' </summary>
    Public Const int64OneGigabyte As Long = 1073741824
    ''' <summary>
    ''' Largest pad file accepted (4 GiB); dividing it by the factor of 4 gives 1,073,741,824, which
    ''' still fits in a ProgressBar's Integer range.
    ''' </summary>
    Public Const int64MaxOTPFileSize As Long = 4294967296
    ''' <summary>
    ''' Largest plain file accepted for encryption; an encrypted file may be this plus the 80 header
    ''' bytes.
    ''' </summary>
    Public Const int64InputFileSizeMax As Long = 2000000000

    Public int32RemainingOTPBytes As Integer
    Public intOTPdriveType As Integer
    Public int64WorkFileSize As Long
    Public int64MaxBytesFoundInOTPfile As Long
    Public int64LastOTPByteUsed As Long
    Public int64_OTPfileStartPosition As Long
    Public int64InputFileBytesRead As Long
    Public int64_OTPfileBytesRead As Long
    Public int64RemainingOTPBytes As Long
    ''' <summary>
    ''' XOR mask applied to the pad index before it is written to the index files as decimal text
    ''' and removed after reading; an index of 0 is stored as 1111111111.
    ''' </summary>
    Public Int64OTPIdxXorMask As Long = 1111111111
    Public int64PreEncryptedFileLength As Long
    ''' <summary>
    ''' Divisor applied to pad byte counts before they go into vpbrOTPFilesRemaining, so that values
    ''' above the Integer range still fit the bar.
    ''' </summary>
    Public int64VPBFactor As Long = 1
    Public int64_OTPbytesGainLoss As Long
    Public lngLastOTPFileSeqUsed As Long
    Public stringEncryptedFN As String
    Public stringNewlyEncryptedCryptraFile As String = ""
    Public stringEncryptedHeader As String
    Public stringPlainTextHeader As String
    Public strOldOTPfileAndPath As String
    Public strNewOTPFile As String
    Public strNewOTPfileAndPath As String
    Public strOTPVolumeName As String
    Public stringOTPFileName As String
    Public stringOTPFileNameBase As String
    Public stringExtractedCRC32 As String
    Public strExtractedOTPVolumeName As String
    Public stringSecurityByte As String
    Public strOTPdriveLetter As String
    ''' <summary>
    ''' Label texts for the bytes-saved box; the form swaps between them after compression,
    ''' depending on whether compression shrank or grew the file.
    ''' </summary>
    Public stringOTPbytesGainLoss As String = "OTP bytes gain/loss" & Environment.NewLine & "with compression"
    Public stringAdditionalOTPbytesUsed As String = "Additional OTP" & Environment.NewLine & "bytes used"
    Public stringOTPbytesSaved As String = "OTP bytes saved"
    Public stringNeededOTPVolumeName As String
    Public strSavedWorkFileExt As String
    Public strLastOTPfileUsed As String
    Public strNeededOTPFileName As String
    Public stringExtractedWorkFileExt As String
    Public stringOTPIndexFileName As String
    Public stringOTPIndexFileName2 As String
    Public stringOTPSerialFileName As String
    Public stringOTPKeySNFileName As String
    Public stringLaunchFile As String
    Public stringLicenseeX As String
    Public stringSerial As String = ""
    Public stringKeyCode As String
    ''' <summary>
    ''' Number of leading pad bytes scanned for the licensee string. It is overwritten with the
    ''' count actually read, so a short pad file shrinks the scan.
    ''' </summary>
    Public int32First2000OTPBytes As Integer = 2000
    ''' <summary>
    ''' Number of alphanumeric pad bytes collected into the licensee string.
    ''' </summary>
    Public int32KeyCodeLength As Integer = 20
    Public booEncrypting As Boolean
    Public booSkipOpenFileDialog As Boolean
    Public booSkipChangeEvent As Boolean
    Public booTrial As Boolean
    Public booleanLicensed As Boolean
    Public booleanBackgroundWorker2Finished As Boolean = False
    Public bytOneWorkFileByte As Byte
    Public bytOneOTPFileByte As Byte
    Public bytOneEncryptedByte As Byte

''' <summary>
''' Reads the volume label of the given drive path into strOTPVolumeName and takes its first
''' character as the drive letter used to build the pad file paths.
''' </summary>
Public Sub subGetVolumeLabel(ByVal drvpath As String)
        Try
            Dim drvInfo As IO.DriveInfo
            drvInfo = My.Computer.FileSystem.GetDriveInfo(drvpath)
            strOTPVolumeName = drvInfo.VolumeLabel
            strOTPdriveLetter = drvpath.Substring(0, 1)
        Catch ex As Exception
            ' On failure a box shows whatever label was already stored, and the old label and
            ' drive letter are left as they were.
            MessageBox.Show(strOTPVolumeName)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text after the last dot of the name, trimmed at the end. "report.tar.gz" gives
    ''' "gz", a name with no dot gives "", and "name." also gives "" because the start position
    ''' equals the length.
    ''' </summary>
    Public Function fncGetFileExt(ByVal ScanString As String) As String
        Dim leftPos As Integer
        Dim leftmost As Integer

        If ScanString.IndexOf(".") = -1 Then
            fncGetFileExt = ""
            Exit Function
        Else
            leftPos = 0
            ' Each pass moves leftPos just past the next dot, so when IndexOf finally returns -1,
            ' leftmost holds the position after the last dot found.
            Do While True
                leftPos = ScanString.IndexOf(".", leftPos)
                If leftPos = -1 Then
                    Exit Do
                End If
                leftPos = leftPos + 1
                leftmost = leftPos
            Loop
            fncGetFileExt = ScanString.Substring(leftmost, ScanString.Length - leftmost).TrimEnd()
        End If
    End Function
    ''' <summary>
    ''' Writes the new masked pad index to the primary file and to a backup whose name replaces the
    ''' last character with "Y" (".IDX" becomes ".IDY"). It returns "Success" or "Failure" as text,
    ''' which buttonStart_Click tests.
    ''' </summary>
    Public Function fncUpdateOTPindexFile(ByVal strOTPindexFN As String, ByVal intCurrentOTPindex As Long) As String
        Dim sw As StreamWriter
        Dim fiOTPIDXFN As FileInfo
        Dim fiOTPIDXFNHOT As FileInfo
        Dim swHOT As StreamWriter
        Dim stringOTPidxFN2 As String = ""

        stringOTPidxFN2 = (strOTPindexFN.Substring(0, strOTPindexFN.Length - 1)) & "Y"
        Dim int64LastIndex2 As Long
        ' Reads the stored index through fncGetLastOTPByteUsed, which may rebuild a missing
        ' primary file from the backup before the comparison below.
        int64LastIndex2 = fncGetLastOTPByteUsed(strOTPindexFN, stringOTPidxFN2, int64MaxBytesFoundInOTPfile)

        ' The index only ever moves forward: a value not above the stored one is ignored and still
        ' reported as "Success", unless the trial-reset flag forces a write of 0.
        If intCurrentOTPindex > int64LastIndex2 Or booTrialResetIDX Then
            Try
                fiOTPIDXFN = New FileInfo(strOTPindexFN)
                fiOTPIDXFNHOT = New FileInfo(stringOTPidxFN2)
                sw = New StreamWriter(strOTPindexFN)
                swHOT = New StreamWriter(stringOTPidxFN2)
                If booTrialResetIDX Then
                    sw.Write(0 Xor Int64OTPIdxXorMask)
                    swHOT.Write(0 Xor Int64OTPIdxXorMask)
                Else
                    sw.Write(intCurrentOTPindex Xor Int64OTPIdxXorMask)
                    swHOT.Write(intCurrentOTPindex Xor Int64OTPIdxXorMask)
                End If
                sw.Close()
                swHOT.Close()
            Catch exfilenotfound As System.IO.FileNotFoundException
                Dim fi As FileInfo
                fi = New FileInfo(strOTPindexFN)
                sw = New StreamWriter(strOTPindexFN)
                If booTrialResetIDX Then
                    sw.Write(0 Xor Int64OTPIdxXorMask)
                Else
                    sw.Write(intCurrentOTPindex Xor Int64OTPIdxXorMask)
                End If
                sw.Close()
                Return "Failure"
            Catch exiioerror As System.IO.IOException
                MessageBox.Show("The drive you selected is not ready.  Make sure the drive contains valid media.", "Media not Ready", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return "Failure"
            Catch ex As Exception
                MessageBox.Show("An unknown error occurred [UOIF].  " & ex.Message, "Unknown Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return "Failure"
            End Try
        End If
        fncUpdateOTPindexFile = "Success"
    End Function
    ''' <summary>
    ''' The first argument selects a layout (0 resets and disables the pad section, 1 shows the size
    ''' and the remaining count, 9 enables the section). It is then reused as the bar minimum after
    ''' being reset to 0.
    ''' </summary>
    Public Sub subOTPsectionUpdate(ByVal intMin As Long, ByVal intMax As Long, ByVal intValue As Long)
        Dim intSection As Long = intMin
        intMin = 0
        Select Case intSection
            Case 0
                lblOTPmedia.Enabled = False
                cmbOTPmedia.Enabled = False
                grpOTP.Enabled = False
                lblOTPmedia.Enabled = False
                textboxOTPmedia.BackColor = SystemColors.Control
                textboxOTPmedia.Text = ""
                textboxNeededOTPmedia.BackColor = SystemColors.Control
                textboxOTPmedia.Enabled = False
                textboxNeededOTPmedia.Text = ""
                textboxNeededOTPmedia.Enabled = False
                textboxOTPFilesRemaining.BackColor = SystemColors.Control
                ' Section 0 sets the bar range without the scale factor; callers pass zeros here,
                ' so no scaling is needed.
                vpbrOTPFilesRemaining.Maximum = intMax
                vpbrOTPFilesRemaining.Minimum = intMin
                vpbrOTPFilesRemaining.Value = intValue
                vpbrOTPFilesRemaining.Enabled = False
                textboxOTPFilesRemaining.Enabled = False
                lblOTPFilesRemaining1.Enabled = False
                lblOTPFilesRemaining2.Enabled = False
                lblOTPFilesRemaining3.Enabled = False
                lblOTPFilesRemaining4.Enabled = False
                labelMaxBytesFoundInOTPfile.Text = "0"
            Case 1
                ' Shows the full pad size and the remaining byte count unscaled, while the bar
                ' gets both divided by int64VPBFactor. With a 2 GiB pad and factor 4, the bar
                ' maximum becomes 536,870,912.
                labelMaxBytesFoundInOTPfile.Text = intMax.ToString("N0")
                labelMaxBytesFoundInOTPfile.Refresh()
                vpbrOTPFilesRemaining.Minimum = intMin
                vpbrOTPFilesRemaining.Maximum = intMax \ int64VPBFactor
                vpbrOTPFilesRemaining.Value = intValue \ int64VPBFactor
                textboxOTPFilesRemaining.Text = intValue.ToString("N0")
                textboxOTPFilesRemaining.Refresh()
            Case 9
                grpOTP.Enabled = True
                cmbOTPmedia.BackColor = SystemColors.Window
                cmbOTPmedia.Enabled = True
                textboxOTPmedia.Enabled = True
                textboxOTPFilesRemaining.Enabled = True
                textboxOTPmedia.Text = ""
                textboxOTPmedia.BackColor = Color.LightYellow
                textboxOTPFilesRemaining.BackColor = Color.LightYellow
                vpbrOTPFilesRemaining.Enabled = True
                vpbrOTPFilesRemaining.Minimum = intMin
                ' Only the value is set here; the maximum is kept from the last layout-1 call.
                vpbrOTPFilesRemaining.Value = intValue \ int64VPBFactor
                lblOTPmedia.Enabled = True
                lblOTPFilesRemaining1.Enabled = True
                lblOTPFilesRemaining2.Enabled = True
                lblOTPFilesRemaining3.Enabled = True
                lblOTPFilesRemaining4.Enabled = True
                labelMaxBytesFoundInOTPfile.Text = "0"
                textboxOTPFilesRemaining.Text = ""
        End Select
    End Sub
    ''' <summary>
    ''' Returns the unmasked last-used pad index, or -1 after showing a message on any failure. A
    ''' missing primary file is rebuilt from the backup, and any value outside 0 to
    ''' int64MaxBytesInOTP is rejected.
    ''' </summary>
    Public Function fncGetLastOTPByteUsed(ByVal strOTPIDXFN As String, ByVal strOTPIDXFN2 As String, ByVal int64MaxBytesInOTP As Long) As Long
        Dim fi As FileInfo
        Dim sr As StreamReader
        Dim strLastOTPByteUsed As Long
        Dim strLastOTPByteUsed2 As Long
        Dim fsNew As FileStream

        Dim statusblock As Long

        Try
            fi = New FileInfo(strOTPIDXFN)
            sr = File.OpenText(strOTPIDXFN)
            ' The line read is converted implicitly to Long, so non-numeric content raises an
            ' exception and is handled by the general catch, which returns -1.
            strLastOTPByteUsed = sr.ReadLine()
            fncGetLastOTPByteUsed = strLastOTPByteUsed Xor Int64OTPIdxXorMask
            sr.Close()
        Catch exfilenotfound As System.IO.FileNotFoundException
            statusblock = 0
            fsNew = Nothing
            ' Both index files missing means the pad's usage history is lost, so the medium is
            ' refused rather than restarted at 0.
            If Not File.Exists(strOTPIDXFN2) Then
                MessageBox.Show("Primary and backup index files not found.  Media corrupt, missing, or tampered with.", "Critical media problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                fncGetLastOTPByteUsed = -1
                Exit Function
            End If
            Try
                Dim fi2 As FileInfo
                fi2 = New FileInfo(strOTPIDXFN2)
                sr = File.OpenText(strOTPIDXFN2)
                strLastOTPByteUsed2 = sr.ReadLine()
                fncGetLastOTPByteUsed = strLastOTPByteUsed2 Xor Int64OTPIdxXorMask
                sr.Close()
                ' The backup is range-checked before it is trusted, so a corrupt backup is never
                ' copied over the primary.
                If fncGetLastOTPByteUsed < 0 Or fncGetLastOTPByteUsed > int64MaxBytesInOTP Then
                    MessageBox.Show("Primary index file not found.  Backup index file corrupt.  Media corrupt, missing, or tampered with.", "Critical media problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    fncGetLastOTPByteUsed = -1
                    Exit Function
                End If
                ' Recreates the primary file and writes the backup's masked value into it
                ' unchanged, so both files again hold the same text.
                fsNew = File.Create(strOTPIDXFN)
                fsNew.Close()
                Using sw = New StreamWriter(strOTPIDXFN)
                    sw.Write(strLastOTPByteUsed2)
                    sw.Close()
                End Using
                fncGetLastOTPByteUsed = strLastOTPByteUsed2 Xor Int64OTPIdxXorMask
                Exit Function
            Catch exc As Exception
                MessageBox.Show("An unknown error occurred.  " & exc.Message)
                fncGetLastOTPByteUsed = -1
                Exit Function
            End Try
        Catch exiioerror As System.IO.IOException
            MessageBox.Show("The drive you selected is not ready.  Make sure the drive contains valid media.")
            fncGetLastOTPByteUsed = -1
        Catch exc As Exception
            MessageBox.Show("An unknown error occurred.  " & exc.Message)
            If sr IsNot Nothing Then sr.Close()
            fncGetLastOTPByteUsed = -1
        End Try
        ' Final range check for the primary-file path. A value above the pad size or below 0
        ' becomes -1, which callers treat as "stop".
        If fncGetLastOTPByteUsed < 0 Or fncGetLastOTPByteUsed > int64MaxBytesInOTP Then
            MessageBox.Show("Primary index file out of range.", "Critical media problem", MessageBoxButtons.OK, MessageBoxIcon.Error)
            fncGetLastOTPByteUsed = -1
        End If
    End Function
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Call btnExit_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Closing the form, the Exit menu item and the Exit button all end up in btnExit_Click, which
    ''' ends the whole program at once with End.
    ''' </summary>
    Private Sub frmCryptra_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call btnExit_Click(sender, e)
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        End
    End Sub
    ''' <summary>
    ''' Keeps booleanUsingcompression in step with the checkbox; buttonStart_Click reads the flag to
    ''' choose security byte "2" and to run the compression step.
    ''' </summary>
    Private Sub checkboxUseCompression_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkboxUseCompression.CheckedChanged
        If checkboxUseCompression.Checked Then
            booleanUsingcompression = True
            labelBytesSaved.Enabled = True
            textboxBytesSaved.Enabled = True
            textboxBytesSaved.BackColor = Color.LightYellow
            textboxBytesSaved.Text = ""
        Else
            booleanUsingcompression = False
            labelBytesSaved.Enabled = False
            textboxBytesSaved.Enabled = False
            textboxBytesSaved.BackColor = SystemColors.Control
            textboxBytesSaved.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Chooses the input file from the dialog, or from the textbox when booSkipOpenFileDialog was
    ''' set by the Enter key or a command-line argument. It then sets the encrypt or decrypt mode
    ''' from the extension and prepares the output folder and the pad section.
    ''' </summary>
    Private Sub buttonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonBrowse.Click
        Dim strInputFilename As String = ""
        Dim dlgOpenFile As OpenFileDialog
        Dim fiTestSize As FileInfo
        buttonSendMail.Enabled = False
        labelProgressBar.Text = stringPBRedLabel
        labelProgressBar.Refresh()
        labelBytesSaved.Text = stringOTPbytesGainLoss
        labelBytesSaved.Enabled = False
        textboxBytesSaved.BackColor = SystemColors.Control
        textboxBytesSaved.Text = ""
        textboxBytesSaved.Enabled = False
        ' The skip flag is cleared on both paths so that the next Browse click shows the dialog
        ' again.
        If booSkipOpenFileDialog Then
            strInputFilename = textboxInputFilename.Text
            If Not File.Exists(strInputFilename) Then
                MessageBox.Show("File does not exist.  Please check spelling and/or path.", "Input File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                booSkipOpenFileDialog = False
                Exit Sub
            End If
            booSkipOpenFileDialog = False
        Else
            dlgOpenFile = New OpenFileDialog
            dlgOpenFile.ShowReadOnly = True
            dlgOpenFile.Filter = "All Files (*.*)|*.*|Encrypted Files (*.CRYPTRA)|*.cryptra"
            dlgOpenFile.Title = "Select a file"
            dlgOpenFile.ReadOnlyChecked = True
            dlgOpenFile.ShowDialog()
            strInputFilename = dlgOpenFile.FileName
        End If
        stringCurrentWorkFile = strInputFilename
        stringOriginalInputFilename = stringCurrentWorkFile
        Try
            ' A cancelled dialog leaves the file name empty, FileInfo throws, and that is reported
            ' as "No file selected".
            fiTestSize = New FileInfo(stringCurrentWorkFile)
            int64WorkFileSize = fiTestSize.Length
        Catch ex As Exception
            MessageBox.Show("No file selected.", "No file selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If int64WorkFileSize = 0 Then
            MessageBox.Show("File contains no data.", "File empty", MessageBoxButtons.OK, MessageBoxIcon.Error)
            textboxInputFilename.Text = ""
            Exit Sub
        Else
            textboxInputFilename.Text = stringCurrentWorkFile
        End If
        stringOutputFileDir = Path.GetDirectoryName(Path.GetFullPath(stringCurrentWorkFile))
        ' The output folder always ends with a backslash so that file names can be appended
        ' directly.
        If Not stringOutputFileDir.Substring(stringOutputFileDir.Length - 1, 1) = "\" Then
            stringOutputFileDir = stringOutputFileDir & "\"
        End If
        textboxOutputFileDir.Text = stringOutputFileDir
        stringCurrentWorkFileExt = fncGetFileExt(Path.GetFileName(stringCurrentWorkFile))
        ' Files with the "cryptra" extension, in any letter case, are decrypted; every other file
        ' is encrypted.
        If stringCurrentWorkFileExt.ToUpper = constEncryptedFNExt.ToUpper Then
            ' An encrypted file must hold more than the 80-byte header and at most the largest
            ' plain size plus 80 bytes.
            If int64WorkFileSize <= int64EncryptedFileHeaderLen Then
                MessageBox.Show("File corrupt or invalid.", "File invalid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                textboxInputFilename.Text = ""
                Exit Sub
            End If
            If int64WorkFileSize > int64InputFileSizeMax + int64EncryptedFileHeaderLen Then
                MessageBox.Show("File too large.", "File invalid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                textboxInputFilename.Text = ""
                Exit Sub
            End If
            stringEncryptedFN = stringCurrentWorkFile
            Dim fs As FileStream
            fs = New FileStream(stringEncryptedFN, FileMode.Open, FileAccess.Read)
            Dim arrByteEncryptedHeader(79) As Byte
            fs.Read(arrByteEncryptedHeader, 0, arrByteEncryptedHeader.Length)
            fs.Close()
            booEncrypting = False
            textboxNeededOTPmedia.Enabled = True
            lblNeededOTPmedia.Enabled = True
            checkboxUseCompression.Enabled = False
            buttonStart.Text = "Decrypt"
            buttonStart.ImageIndex = 1
            textboxFileExtension.Text = ""
            Dim stringEncryptedHeader As String
            stringEncryptedHeader = fncByteArrayToStr(arrByteEncryptedHeader)
            ' The 80 header bytes are unscrambled with the same routine that scrambled them on
            ' encryption; the field offsets below follow the layout noted at
            ' int64EncryptedFileHeaderLen.
            stringPlainTextHeader = fncEncryptDecryptString(stringEncryptedHeader)
            stringNeededOTPVolumeName = stringPlainTextHeader.Substring(0, 10).Trim
            stringSecurityByte = stringPlainTextHeader.Substring(10, 1)
            Try
                ' The 10-character offset field is converted implicitly to Long; text that does
                ' not parse is reported as a corrupt or unsupported file, and loading stops.
                int64_OTPfileStartPosition = stringPlainTextHeader.Substring(11, 10).Trim
            Catch exlc As Exception
                MessageBox.Show("File corrupt, invalid, or is a Version 1.x Cryptra file.", "File error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            stringExtractedWorkFileExt = stringPlainTextHeader.Substring(21, intSavedWorkFileExtLen).Trim
            stringExtractedCRC32 = stringPlainTextHeader.Substring(60, 8)
            ' On encryption the CRC hex pairs were stored in reverse order, so they are reversed
            ' again here: "D4C3B2A1" becomes "A1B2C3D4".
            If stringSecurityByte = "1" Or stringSecurityByte = "2" Then
                Dim stringStorECRC32 As String = ""
                For i = stringExtractedCRC32.Length - 2 To 0 Step -2
                    stringStorECRC32 = stringStorECRC32 & (stringExtractedCRC32.Substring(i, 2))
                Next
                stringExtractedCRC32 = stringStorECRC32
            End If
            ' Characters 68 to 79 hold the original file size written by the encryptor, padded
            ' with spaces.
            int64PreEncryptedFileLength = Convert.ToInt64(stringPlainTextHeader.Substring(68, 12))
            textboxFileExtension.Text = stringExtractedWorkFileExt
            lblNeededOTPmedia.Enabled = True
            textboxNeededOTPmedia.Text = stringNeededOTPVolumeName
            textboxNeededOTPmedia.BackColor = Color.LightYellow
        Else
            ' Plain files over 2,000,000,000 bytes are refused, and the pad section is reset so
            ' that no pad can be selected for them.
            If int64WorkFileSize > int64InputFileSizeMax Then
                MessageBox.Show("File too large.  Max file size to encrypt is 2,000,000,000", "File invalid", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                textboxInputFilename.Text = ""
                Call subOTPsectionUpdate(0, 0, 0)
                Exit Sub
            End If
            booEncrypting = True
            textboxNeededOTPmedia.Text = ""
            textboxNeededOTPmedia.BackColor = SystemColors.Control
            textboxNeededOTPmedia.Enabled = False
            lblNeededOTPmedia.Enabled = False
            lblFileExtension.Enabled = True
            textboxFileExtension.Enabled = True
            checkboxUseCompression.Enabled = True
            buttonStart.Text = "Encrypt"
            buttonStart.ImageIndex = 0
            textboxFileExtension.Text = constEncryptedFNExt
        End If
        ' Enables the pad section; subShowAllDrives then refills the drive list without firing the
        ' pad checks.
        Call subOTPsectionUpdate(9, 1, 0)
        lblFileExtension.Enabled = True
        textboxFileExtension.Enabled = True
        textboxFileExtension.BackColor = Color.LightYellow
        labelOutputFileDir.Enabled = True
        textboxOutputFileDir.Enabled = True
        textboxOutputFileDir.BackColor = Color.LightYellow
        buttonSelectOutputDir.Enabled = True
        pbrProgress.Enabled = True
        pbrProgress.Value = pbrProgress.Minimum
        checkboxDeleteAfter.Enabled = True
        Call subShowAllDrives()
    End Sub

    ''' <summary>
    ''' Fills the drive combo with "letter [label]" entries, skipping drives whose information
    ''' cannot be read, such as drives that are not ready.
    ''' </summary>
    Public Sub subShowAllDrives()
        Dim strDriveLetter As String
        Dim arrayOfDriveLetters() As String = IO.Directory.GetLogicalDrives()

        cmbOTPmedia.Items.Clear()

        For Each strDriveLetter In arrayOfDriveLetters
            Try
                Dim drvInfo As IO.DriveInfo
                drvInfo = My.Computer.FileSystem.GetDriveInfo(strDriveLetter)

                cmbOTPmedia.Items.Add(strDriveLetter & " [" & drvInfo.VolumeLabel & "]")
            Catch ex As Exception
                ' Do nothing here
            End Try
        Next
        ' The flag makes cmbOTPmedia_SelectedIndexChanged return at once, so selecting the first
        ' entry here does not run the pad and license checks.
        booSkipChangeEvent = True
        cmbOTPmedia.SelectedIndex = 0
        booSkipChangeEvent = False
    End Sub
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAboutCryptra.Show()
    End Sub
    ''' <summary>
    ''' Validates the selected medium and loads its pad state. The label must be 8 characters
    ''' starting "KR9"; the pad, index, key and mail file paths come from it; the key code is
    ''' checked against the pad file; the remaining pad bytes are read; and Start is enabled only
    ''' when the mode's conditions hold.
    ''' </summary>
    Private Sub cmbOTPmedia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOTPmedia.SelectedIndexChanged
        Dim stringOTPSerialPlus As String
        Dim stringOTPHash As String
        Dim intfirstHexidx As Integer
        Dim intSecondHexidx As Integer
        Dim intcountAddIdx As Integer
        Dim stringKeyCodeBuild As String = ""
        Dim stringDoubledOTPHash As String
        Dim stringOTPSerial As String = ""
        Dim stringComputedKeyCode As String
        Dim strOTPVolumeNumber As String
        Dim tempByte As Byte
        Dim sr As StreamReader
        Dim fi As FileInfo
        Dim fiKeyFile As FileInfo
        Dim fs As FileStream
        Dim intKeyCodelength As Integer = 0
        Dim counter As Integer = 0
        If booSkipChangeEvent Then Exit Sub
        Call subGetVolumeLabel(cmbOTPmedia.Text)
        textboxOTPmedia.Text = strOTPVolumeName
        textboxOTPFilesRemaining.Text = ""
        buttonStart.Enabled = False
        If strOTPVolumeName.Length = 8 Then
            If strOTPVolumeName.Substring(0, 3).ToUpper = "KR9" Then
                ' For a label "KR9T0001" the volume number is "T0001", giving pad file
                ' "X:\OTP\R90T0001.BIN" and matching .IDX, .IDY, .KLC and .MAI files.
                strOTPVolumeNumber = strOTPVolumeName.Substring(3, 5)
                stringOTPFileNameBase = "R90"
                stringOTPFileName = strOTPdriveLetter & ":\OTP\" & stringOTPFileNameBase & strOTPVolumeNumber & ".BIN"
                stringOTPIndexFileName = strOTPdriveLetter & ":\OTP\" & stringOTPFileNameBase & strOTPVolumeNumber & ".IDX"
                stringOTPIndexFileName2 = strOTPdriveLetter & ":\OTP\" & stringOTPFileNameBase & strOTPVolumeNumber & ".IDY"
                stringOTPKeySNFileName = strOTPdriveLetter & ":\OTP\" & stringOTPFileNameBase & strOTPVolumeNumber & ".KLC"
                stringOTPMailFileName = strOTPdriveLetter & ":\OTP\" & stringOTPFileNameBase & strOTPVolumeNumber & ".MAI"
                If Not IO.File.Exists(stringOTPFileName) Then
                    Call subOTPsectionUpdate(1, 0, 0)
                    labelMaxBytesFoundInOTPfile.Text = ""
                    textboxOTPFilesRemaining.Text = ""
                    MessageBox.Show("No OTP file found on media.", "Incorrect or missing media", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    Try
                        fi = My.Computer.FileSystem.GetFileInfo(stringOTPFileName)
                        int64MaxBytesFoundInOTPfile = fi.Length
                        ' Pads over 1 GiB get a bar scale factor of 4 so that their byte counts
                        ' fit the bar's Integer range.
                        If int64MaxBytesFoundInOTPfile > int64OneGigabyte Then
                            int64VPBFactor = 4
                        Else
                            int64VPBFactor = 1
                        End If
                        If int64MaxBytesFoundInOTPfile > int64MaxOTPFileSize Then
                            MessageBox.Show("Max OTP file length exceeded.  ", "OTP too big", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MessageBox.Show("An unknown error occurred [LEN].  " & ex.Message)
                        Exit Sub
                    End Try

                    If IO.File.Exists(stringOTPKeySNFileName) Then
                        Try
                            fiKeyFile = New FileInfo(stringOTPKeySNFileName)
                            ' The .KLC file holds the key code on its first line and an
                            ' 8-character serial on its second; any other serial length is treated
                            ' as "bad".
                            sr = File.OpenText(stringOTPKeySNFileName)
                            stringKeyCode = sr.ReadLine
                            stringSerial = sr.ReadLine
                            sr.Close()
                        Catch ex As Exception
                            MessageBox.Show("An unknown error occurred [KLC].  " & Environment.NewLine & ex.Message)
                        End Try
                        If Not stringSerial.Length = 8 Then stringSerial = "bad"
                    Else
                        stringKeyCode = "bad"
                    End If
                    If stringSerial = "bad" Then
                        Call subOTPsectionUpdate(1, 0, 0)
                        labelMaxBytesFoundInOTPfile.Text = ""
                        textboxOTPFilesRemaining.Text = ""
                        MessageBox.Show("Not a valid license.", "License Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Dim arrKeyCode(int32KeyCodeLength - 1) As Byte
                    fs = New FileStream(stringOTPFileName, FileMode.Open, FileAccess.Read)
                    Dim arrOTPkeyFirst2000(int32First2000OTPBytes - 1) As Byte
                    int32First2000OTPBytes = fs.Read(arrOTPkeyFirst2000, 0, int32First2000OTPBytes)
                    fs.Close()
                    ' Collects the first 20 ASCII letters and digits (byte values 48 to 57, 65 to
                    ' 90 and 97 to 122) found at the start of the pad file and upper-cases them
                    ' into stringLicenseeX.
                    For counter = 0 To int32First2000OTPBytes
                        tempByte = arrOTPkeyFirst2000(counter)
                        If ((tempByte >= 48) AndAlso (tempByte <= 57)) OrElse ((tempByte >= 65) AndAlso (tempByte <= 90)) OrElse ((tempByte >= 97) AndAlso (tempByte <= 122)) Then
                            arrKeyCode(intKeyCodelength) = arrOTPkeyFirst2000(counter)
                            intKeyCodelength = intKeyCodelength + 1
                        Else
                        End If
                        If intKeyCodelength = int32KeyCodeLength Then
                            stringLicenseeX = fncByteArrayToStr(arrKeyCode)
                            stringLicenseeX = stringLicenseeX.ToUpper
                            Exit For
                        End If
                    Next
                    If Not String.IsNullOrEmpty(stringKeyCode) Then
                        ' A 16-character key code must equal the code derived from the MD5 of
                        ' product name + licensee string + serial; key codes of any other length
                        ' are rejected.
                        If stringKeyCode.Length = 16 Then
                            stringOTPSerialPlus = stringALRORIOProductName & stringLicenseeX & stringSerial
                            stringOTPHash = funcGetMd5Hash(stringOTPSerialPlus).ToUpper
                            'Reverse hash
                            For inti = stringOTPHash.Length - 1 To 0 Step -1
                                ' The hash text is reversed one character at a time, then its two
                                ' 16-character halves are swapped.
                                stringOTPSerial = stringOTPSerial & stringOTPHash.Substring(inti, 1)
                            Next
                            stringDoubledOTPHash = stringOTPSerial.Substring(16, 16) & stringOTPSerial.Substring(0, 16)
                            ' Each pair of hex digits gives one key character: the two digit
                            ' values are added and used as an index into stringBase32GB. "F3"
                            ' gives 15 + 3 = 18, which selects "J". The 32 hex characters
                            ' therefore give a 16-character code.
                            For intHexPairIdx As Integer = 0 To stringDoubledOTPHash.Length - 1 Step 2
                                intfirstHexidx = stringBaseHex.IndexOf(stringDoubledOTPHash.Substring(intHexPairIdx, 1))
                                intSecondHexidx = stringBaseHex.IndexOf(stringDoubledOTPHash.Substring(intHexPairIdx + 1, 1))
                                intcountAddIdx = intfirstHexidx + intSecondHexidx
                                stringKeyCodeBuild = stringKeyCodeBuild & stringBase32GB.Substring(intcountAddIdx, 1)
                            Next
                            stringComputedKeyCode = stringKeyCodeBuild
                            If stringKeyCode = stringComputedKeyCode Then
                                booleanLicensed = True
                            Else
                                MailSetupToolStripMenuItem.Enabled = False
                                booleanLicensed = False
                                Call subOTPsectionUpdate(1, 0, 0)
                                labelMaxBytesFoundInOTPfile.Text = ""
                                textboxOTPFilesRemaining.Text = ""
                                MessageBox.Show("Invalid key code.", "License Failure.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                        Else
                            Call subOTPsectionUpdate(1, 0, 0)
                            labelMaxBytesFoundInOTPfile.Text = ""
                            textboxOTPFilesRemaining.Text = ""
                            MessageBox.Show("Invalid key.", "License Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
            Else
                MessageBox.Show("Not a valid volume name.  Please select another media.", "Informational Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MailSetupToolStripMenuItem.Enabled = False
                Call subOTPsectionUpdate(9, 1, 0)
                textboxNeededOTPmedia.BackColor = Color.LightYellow
                Exit Sub
            End If
            booTrial = False
            ' A fourth label character of "T" marks trial media, which allows the index to be
            ' reset to 0 when the pad runs short.
            If strOTPVolumeName.Substring(3, 1).ToUpper = "T" Then booTrial = True
            int64LastOTPByteUsed = fncGetLastOTPByteUsed(stringOTPIndexFileName, stringOTPIndexFileName2, int64MaxBytesFoundInOTPfile)
            If int64LastOTPByteUsed = -1 Then
                Exit Sub
            End If
            ' Remaining bytes are the pad length minus the last used index. A 10,000,000-byte pad
            ' with index 2,500,000 leaves 7,500,000.
            int64RemainingOTPBytes = int64MaxBytesFoundInOTPfile - int64LastOTPByteUsed
            Call subOTPsectionUpdate(1, int64MaxBytesFoundInOTPfile, int64RemainingOTPBytes)
            If booEncrypting Then
                ' The check compares against the uncompressed size, so a file that would fit only
                ' after compression is still refused here.
                If int64RemainingOTPBytes < int64WorkFileSize Then
                    MessageBox.Show("There are not enough unused OTP bytes remaining on this medium to encrypt" & Environment.NewLine & _
                                    "the file without compression; file size with compression not checked." & Environment.NewLine & _
                                    Environment.NewLine & _
                                    "Required bytes:  " & int64WorkFileSize.ToString & Environment.NewLine & _
                                    "Available bytes:  " & int64RemainingOTPBytes.ToString & Environment.NewLine & _
                                    Environment.NewLine & _
                                    "A new OTP medium is required.", _
                                    "Not Enough OTP File Bytes Remaining", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    If booTrial Then
                        Dim dlgResult As DialogResult
                        dlgResult = MessageBox.Show("Should OTP Volume be reset? (only allowed on trial media)", "File Reset", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If dlgResult = Windows.Forms.DialogResult.Yes Then
                            booTrialResetIDX = True
                            Dim result As String
                            ' The reset flag makes fncUpdateOTPindexFile write 0 to both index
                            ' files even though 0 is not above the stored index; the flag is
                            ' cleared straight after.
                            result = fncUpdateOTPindexFile(stringOTPIndexFileName, 0)
                            booTrialResetIDX = False
                            MessageBox.Show(strOTPVolumeName & " volume has been reset.")
                            int64LastOTPByteUsed = fncGetLastOTPByteUsed(stringOTPIndexFileName, stringOTPIndexFileName2, int64MaxBytesFoundInOTPfile)
                            int64RemainingOTPBytes = int64MaxBytesFoundInOTPfile - int64LastOTPByteUsed
                            Call subOTPsectionUpdate(1, int64MaxBytesFoundInOTPfile, int64RemainingOTPBytes)
                            buttonStart.Enabled = True
                            checkboxUseCompression.Enabled = True
                        End If
                        Exit Sub
                    Else
                        buttonStart.Enabled = False
                        checkboxUseCompression.Enabled = True
                    End If
                Else
                    MailSetupToolStripMenuItem.Enabled = True
                    ' Mail settings are loaded only when a pad with enough room is selected for
                    ' encryption, which is also when the mail setup menu is enabled.
                    Call subGetMailSetup()
                    buttonStart.Enabled = True
                    checkboxUseCompression.Enabled = True
                End If
            Else
                ' For decryption the selected volume must match the name stored in the encrypted
                ' header; the boxes turn green on a match and Start stays disabled otherwise.
                If strOTPVolumeName = textboxNeededOTPmedia.Text Then
                    textboxOTPmedia.BackColor = Color.LightGreen
                    textboxNeededOTPmedia.BackColor = Color.LightGreen
                    buttonStart.Enabled = True
                    checkboxUseCompression.Enabled = False
                Else
                    textboxOTPmedia.BackColor = Color.LightYellow
                    textboxNeededOTPmedia.BackColor = Color.LightYellow
                    buttonStart.Enabled = False
                    checkboxUseCompression.Enabled = False
                End If
            End If
            grpOTP.Enabled = True
            vpbrOTPFilesRemaining.Enabled = True
            textboxOTPFilesRemaining.Enabled = True
            lblOTPFilesRemaining1.Enabled = True
            lblOTPFilesRemaining2.Enabled = True
            lblOTPFilesRemaining3.Enabled = True
            lblOTPFilesRemaining4.Enabled = True
            pbrProgress.Enabled = True
            labelProgressBar.Enabled = True
        Else
            MessageBox.Show("Not a valid volume name.  Please select another media.", "Informational Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MailSetupToolStripMenuItem.Enabled = False
            Exit Sub
        End If
    End Sub
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ClientSize = New System.Drawing.Size(722, 400)
        pbrProgress.Visible = True
        pbrProgress.Minimum = 0
        pbrProgress.Maximum = 1
        pbrProgress.Value = 0
        stringZipPwd = fncShiftString("http://www.vendor.example/padfiles/hidden_files")
        Call subOTPsectionUpdate(0, 1, 0)
        buttonSelectOutputDir.Enabled = False
        buttonStart.Enabled = False
        checkboxUseCompression.Enabled = False
        checkboxDeleteAfter.Enabled = False
        labelOutputFileDir.Enabled = False
        textboxOutputFileDir.Enabled = False
        textboxFileExtension.Enabled = False
        lblFileExtension.Enabled = False
        pbrProgress.Enabled = False
        labelProgressBar.Enabled = False
        If My.Application.CommandLineArgs.Count > 0 Then
            textboxInputFilename.Text = My.Application.CommandLineArgs(0)
            booSkipOpenFileDialog = True
            Call buttonBrowse_Click(sender, e)
        End If
    End Sub
    Private Sub textboxInputFilename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textboxInputFilename.KeyDown
        If e.KeyCode = Keys.Enter Then
            booSkipOpenFileDialog = True
            Call buttonBrowse_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Runs the selected operation. Encryption computes the CRC, builds and scrambles the header,
    ''' optionally compresses, XORs the file with pad bytes starting at the stored index and
    ''' advances the index. Decryption XORs the data after the header with pad bytes from the
    ''' header's offset, optionally decompresses and checks the CRC. Both then offer secure deletion
    ''' and reset the pad section.
    ''' </summary>
    Private Sub buttonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonStart.Click
        Dim dlgResult As DialogResult
        Dim statusblock As Integer = 0
        Dim valIncrement As Integer = 1
        pbrProgress.Minimum = 0
        pbrProgress.Value = pbrProgress.Minimum
        buttonStart.Enabled = False
        btnExit.Focus()
        Dim stringMsg As String
        Dim stringTitle As String
        ' Progress steps scale with the file size so the bar maximum stays small: a
        ' 50,000,000-byte file gives a step of 1,000 and a maximum of 50,000, while files of
        ' 10,000 bytes or less use a step of 1.
        If int64WorkFileSize > 100000000 Then
            valIncrement = 100000
        Else
            If int64WorkFileSize > 1000000 Then
                valIncrement = 1000
            Else
                If int64WorkFileSize > 10000 Then
                    valIncrement = 10
                Else
                    valIncrement = 1
                End If
            End If
        End If
        If booEncrypting Then
            If int64WorkFileSize = 0 Then
                MessageBox.Show("There is no data in the file to encrypt.", "File Empty", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim objCRC32 As New CRC32()
            Dim fsc As FileStream
            Dim int32CRC32 As Int32
            fsc = New FileStream(stringCurrentWorkFile, FileMode.Open, FileAccess.Read)
            ' The CRC32 is taken over the plain input before compression, so decryption can
            ' compare it after decompressing.
            int32CRC32 = BitConverter.ToInt32(objCRC32.ComputeHash(fsc), 0)
            fsc.Close()
            stringCRC32 = int32CRC32.ToString("X").PadLeft(8, "0"c)

            labelProgressBar.Text = stringPBRencrypting
            labelProgressBar.Refresh()
            pbrProgress.Maximum = int64WorkFileSize \ valIncrement
            ' Cuts the old extension and keeps the dot. "C:\a\report.pdf" with "pdf" gives
            ' "C:\a\report." plus "cryptra"; a name without an extension gives "C:\a\report" plus
            ' ".cryptra".
            stringEncryptedFN = stringCurrentWorkFile.Substring(0, stringCurrentWorkFile.Length - stringCurrentWorkFileExt.Length)
            If Not stringEncryptedFN.Substring(stringEncryptedFN.Length - 1, 1) = "." Then
                stringEncryptedFN = stringEncryptedFN & ".cryptra"
            Else
                stringEncryptedFN = stringEncryptedFN & constEncryptedFNExt
            End If
            stringNewlyEncryptedCryptraFile = stringOutputFileDir & IO.Path.GetFileName(stringEncryptedFN)
            ' The header fields are built in layout order; each is padded to its fixed width so
            ' that the decryptor can slice them by position.
            stringEncryptedHeader = strOTPVolumeName.PadRight(10, " "c)
            If booleanUsingcompression Then
                stringSecurityByte = "2"
            Else
                stringSecurityByte = "1"
            End If
            stringEncryptedHeader = stringEncryptedHeader & stringSecurityByte
            ' The pad offset where this file's bytes start. A 10-character field holds any index
            ' up to the 4,294,967,296-byte pad limit.
            stringEncryptedHeader = stringEncryptedHeader & int64LastOTPByteUsed.ToString.PadRight(10, " "c)
            stringEncryptedHeader = stringEncryptedHeader & stringCurrentWorkFileExt.PadRight(intSavedWorkFileExtLen, " "c)
            Dim stringStorCRC32 As String = ""
            ' The CRC hex pairs are stored in reverse order, so "A1B2C3D4" is written as
            ' "D4C3B2A1"; the decryptor reverses them back.
            For i = stringCRC32.Length - 2 To 0 Step -2
                stringStorCRC32 = stringStorCRC32 & (stringCRC32.Substring(i, 2))
            Next
            stringEncryptedHeader = stringEncryptedHeader & stringStorCRC32
            stringEncryptedHeader = stringEncryptedHeader & int64WorkFileSize.ToString.PadRight(12, " "c)
            stringEncryptedHeader = fncEncryptDecryptString(stringEncryptedHeader)
            If booleanUsingcompression Then
                stringZipOp = stringCompressionOperation
                ' The busy dialog runs the operation named by stringZipOp; afterwards the code
                ' reads int64TempFullWorkFilenameSize and stringTempFullWorkFilename. An Abort
                ' result stops the whole encryption.
                dlgResult = frmBusy.ShowDialog()
                frmBusy.Dispose()    'Mono raises Shown once a form; the next operation needs a new one.
                If dlgResult = DialogResult.Abort Then Exit Sub
                Me.Refresh()
                ' A compressed file larger than the original costs extra pad bytes, so the user is
                ' asked whether to keep compression anyway, with No as the default answer.
                If int64TempFullWorkFilenameSize > int64WorkFileSize Then
                    int64_OTPbytesGainLoss = int64TempFullWorkFilenameSize - int64WorkFileSize
                    booleanOTPbytesSaved = False
                    stringMsg = "File compression resulted in negative gain." & Environment.NewLine & Environment.NewLine & _
                                "Original file size is " & int64WorkFileSize.ToString("N0") & Environment.NewLine & _
                                "Compressed file size is " & int64TempFullWorkFilenameSize.ToString("N0") & Environment.NewLine & Environment.NewLine & _
                                "Click 'Yes' button to use compression on this file regardless." & Environment.NewLine & _
                                "Click 'No' button to abort use of compression on this file."
                    stringTitle = "No Compression Gain"
                    dlgResult = MessageBox.Show(stringMsg, stringTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If dlgResult = DialogResult.No Then
                        checkboxUseCompression.Checked = False
                        IO.File.Delete(stringTempFullWorkFilename)
                        ' The scrambled header is unscrambled, byte 10 is changed to "1" (no
                        ' compression), and it is scrambled again; this relies on the routine
                        ' giving back the original when applied twice.
                        stringEncryptedHeader = fncEncryptDecryptString(stringEncryptedHeader)
                        stringEncryptedHeader = stringEncryptedHeader.Remove(10, 1).Insert(10, "1")
                        stringEncryptedHeader = fncEncryptDecryptString(stringEncryptedHeader)
                        textboxBytesSaved.BackColor = SystemColors.Control
                        labelBytesSaved.Text = stringOTPbytesGainLoss
                    Else
                        ' Keeping compression switches the work file to the compressed temporary
                        ' file and recomputes the progress step for its size.
                        stringCurrentWorkFile = stringTempFullWorkFilename
                        If int64TempFullWorkFilenameSize > 100000000 Then
                            valIncrement = 100000
                        Else
                            If int64TempFullWorkFilenameSize > 1000000 Then
                                valIncrement = 1000
                            Else
                                If int64TempFullWorkFilenameSize > 10000 Then
                                    valIncrement = 10
                                Else
                                    valIncrement = 1
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Compression helped, so the smaller temporary file is encrypted, and the
                    ' bytes saved are recorded for the result box.
                    stringCurrentWorkFile = stringTempFullWorkFilename
                    int64_OTPbytesGainLoss = int64WorkFileSize - int64TempFullWorkFilenameSize
                    booleanOTPbytesSaved = True
                End If
            End If
            Dim fsWork As FileStream
            Dim fsOTP As FileStream
            fsWork = New FileStream(stringCurrentWorkFile, FileMode.Open, FileAccess.Read)
            fsOTP = New FileStream(stringOTPFileName, FileMode.Open, FileAccess.Read)
            ' A test create of the output file catches a file locked by another process before any
            ' pad bytes are used; the open input and pad streams are closed on that path.
            Try
                Dim fsnew As FileStream
                fsnew = New FileStream(stringOutputFileDir & IO.Path.GetFileName(stringEncryptedFN), FileMode.Create, FileAccess.Write)
                fsnew.Close()
            Catch exiioerror As System.IO.IOException
                MessageBox.Show("File in use.  Try again later or release file.", "Busy", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                fsWork.Close()
                fsOTP.Close()
                Exit Sub
            End Try
            Dim fs As FileStream
            fs = New FileStream(stringOutputFileDir & IO.Path.GetFileName(stringEncryptedFN), FileMode.Create, FileAccess.Write)
            Dim fsLen As Long

            fsLen = fsWork.Length
            Dim startingLen As Long
            Dim long1ToSkip As Long
            startingLen = fsLen
            long1ToSkip = int64LastOTPByteUsed

            pbrProgress.Maximum = startingLen \ valIncrement

            ' The data is processed in chunks of int32OneMillion bytes plus a remnant. A length
            ' exactly equal to one chunk takes the else branch and is handled entirely as the
            ' remnant.
            If fsLen > int32OneMillion Then
                int32NumOfMillions = fsLen \ int32OneMillion
                int32MillionsRemnant = fsLen Mod int32OneMillion
            Else
                int32NumOfMillions = 0
                int32MillionsRemnant = fsLen
            End If
            labelProgressBar.Text = stringPBRencrypting
            labelProgressBar.Refresh()
            Dim arrByteEncryptedHeader() As Byte
            arrByteEncryptedHeader = fncStrToByteArray(stringEncryptedHeader)
            ' The 80-byte scrambled header is written first, so the XORed data starts at offset 80
            ' of the output file.
            fs.Write(arrByteEncryptedHeader, 0, int64EncryptedFileHeaderLen)
            Dim arrWorkBytes(int32OneMillion - 1) As Byte
            Dim arrResultBytes(int32OneMillion - 1) As Byte
            Dim arrOTPBytes(int32OneMillion - 1) As Byte
            For statusblock = 1 To int32NumOfMillions
                int64InputFileBytesRead = fsWork.Read(arrWorkBytes, 0, int32OneMillion)
                ' The pad read position moves forward by one chunk each time, starting at the
                ' stored last-used index, so no pad byte is reused within a file.
                fsOTP.Position = long1ToSkip
                int64_OTPfileBytesRead = fsOTP.Read(arrOTPBytes, 0, int32OneMillion)
                long1ToSkip = long1ToSkip + int32OneMillion
                For counter = 0 To int32OneMillion - 1
                    arrResultBytes(counter) = arrWorkBytes(counter) Xor arrOTPBytes(counter)
                    ' Progress is updated and the message loop pumped only every valIncrement
                    ' bytes, which keeps the UI responsive without redrawing for every byte.
                    If counter Mod valIncrement = 0 Then
                        pbrProgress.Value = (statusblock * int32OneMillion) \ valIncrement
                        Application.DoEvents()
                    End If
                Next
                fs.Write(arrResultBytes, 0, int32OneMillion)
            Next
            int64InputFileBytesRead = fsWork.Read(arrWorkBytes, 0, int32MillionsRemnant)
            fsOTP.Position = long1ToSkip
            int64_OTPfileBytesRead = fsOTP.Read(arrOTPBytes, 0, int32MillionsRemnant)
            For countercrazy = 1 To int32MillionsRemnant
                arrResultBytes(countercrazy - 1) = arrWorkBytes(countercrazy - 1) Xor arrOTPBytes(countercrazy - 1)
                If countercrazy Mod valIncrement = 0 Then
                    pbrProgress.Value = ((int32NumOfMillions * int32OneMillion) + countercrazy) \ valIncrement
                    Application.DoEvents()
                End If
            Next
            fs.Write(arrResultBytes, 0, int32MillionsRemnant)

            fs.Close()
            fsOTP.Close()
            fsWork.Close()
            fs.Dispose()
            fsOTP.Dispose()
            fsWork.Dispose()
            pbrProgress.Value = pbrProgress.Maximum

            ' Remaining pad bytes after this file: pad size minus (old index + bytes encrypted). A
            ' 10,000,000-byte pad with 2,000,000 used and a 2,500,000-byte work file leaves
            ' 5,500,000.
            Call subOTPsectionUpdate(1, int64MaxBytesFoundInOTPfile, int64MaxBytesFoundInOTPfile - (int64LastOTPByteUsed + (int32NumOfMillions * int32OneMillion) + int32MillionsRemnant))
            Dim strReturnValue As String
            ' Stores the new last-used index so the next encryption starts after the bytes just
            ' consumed.
            strReturnValue = fncUpdateOTPindexFile(stringOTPIndexFileName, int64LastOTPByteUsed + (int32NumOfMillions * int32OneMillion) + int32MillionsRemnant)
            If strReturnValue = "Success" Then
                ' The temporary compressed file is deleted only after the index update succeeds,
                ' and the bytes box turns pink for extra bytes used or green for bytes saved.
                If booleanUsingcompression Then
                    IO.File.Delete(stringTempFullWorkFilename)
                    If Not booleanOTPbytesSaved Then
                        labelBytesSaved.Text = stringAdditionalOTPbytesUsed
                        textboxBytesSaved.BackColor = Color.Pink
                        textboxBytesSaved.Text = int64_OTPbytesGainLoss.ToString("N0")
                    Else
                        If booleanOTPbytesSaved Then
                            labelBytesSaved.Text = stringOTPbytesSaved
                            textboxBytesSaved.BackColor = Color.LightGreen
                            textboxBytesSaved.Text = int64_OTPbytesGainLoss.ToString("N0")
                        End If
                    End If
                End If
                If booTrial Then
                    MessageBox.Show("File successfully encrypted with TRIAL media.  NOT SECURE!", "Encryption success", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("File successfully encrypted.", "Encryption success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                If booleanMailEnabled Then
                    buttonSendMail.Enabled = True
                Else
                    buttonSendMail.Enabled = False
                End If
            Else
                MessageBox.Show("Error updating OTP index file [NSR]", "Update error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else    'Decrypting
            stringZipOp = stringDeCompressionOperation
            ' The output name is the encrypted name minus its 7-character extension plus the saved
            ' extension: "report.cryptra" with "pdf" gives "report.pdf" in the output folder.
            stringPlainTextFile = stringEncryptedFN.Substring(0, stringEncryptedFN.Length - constEncryptedFNExt.Length) & stringExtractedWorkFileExt
            stringPlainTextFile = stringOutputFileDir & IO.Path.GetFileName(stringPlainTextFile)
            ' Only uncompressed files are checked for an existing output here; for compressed
            ' files the busy dialog loop further down deals with name clashes.
            Select Case stringSecurityByte
                Case "2"
                Case Else
                    If IO.File.Exists(stringPlainTextFile) Then    'Ask if overwrite.
                        dlgResult = MessageBox.Show("File exists.  Overwrite?", "File Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If dlgResult = DialogResult.No Then    'Launch Save file dialog
                            Dim sfd As SaveFileDialog
                            sfd = New SaveFileDialog
                            sfd.DefaultExt = stringExtractedWorkFileExt
                            sfd.CheckPathExists = True
                            sfd.OverwritePrompt = True
                            sfd.Filter = "All Files (*.*)|*.*"
                            sfd.Title = "Select a new file name or modify existing one"
                            sfd.FileName = stringPlainTextFile
                            dlgResult = sfd.ShowDialog()
                            stringPlainTextFile = sfd.FileName
                            sfd.Dispose()
                            sfd = Nothing
                            ' Cancelling the save dialog re-enables Start and stops before any
                            ' file is opened.
                            If dlgResult = DialogResult.Cancel Then
                                buttonStart.Enabled = True
                                Exit Sub
                            End If
                        End If
                    End If
            End Select

            labelProgressBar.Text = stringPBRdecrypting
            labelProgressBar.Refresh()
            Dim fsC As FileStream
            Dim fsWork As FileStream
            Dim fsOTP As FileStream
            fsWork = New FileStream(stringCurrentWorkFile, FileMode.Open, FileAccess.Read)
            fsOTP = New FileStream(stringOTPFileName, FileMode.Open, FileAccess.Read)
            'fsC is file with temporary work file name if using compression
            Select Case stringSecurityByte
                Case "2"
                    Dim strTempPath As String
                    strTempPath = IO.Path.GetTempPath
                    stringTempFullWorkFilename = strTempPath & stringTempWorkFilename
                    stringPlainTextFileC = stringTempFullWorkFilename
                Case Else
                    stringPlainTextFileC = stringPlainTextFile
            End Select
            fsC = New FileStream(stringPlainTextFileC, FileMode.Create, FileAccess.Write)
            Dim fsLen As Long
            Dim startingLen As Long
            Dim long3ToSkip As Long
            ' The data length excludes the 80 header bytes, and reading starts right after them.
            fsLen = fsWork.Length - int64EncryptedFileHeaderLen
            If fsLen > int32OneMillion Then
                int32NumOfMillions = fsLen \ int32OneMillion
                int32MillionsRemnant = fsLen Mod int32OneMillion
            Else
                int32NumOfMillions = 0
                int32MillionsRemnant = fsLen
            End If
            Dim arrWorkBytesD(int32OneMillion - 1) As Byte
            Dim arrResultBytesD(int32OneMillion - 1) As Byte
            Dim arrOTPBytesD(int32OneMillion - 1) As Byte
            startingLen = fsLen
            ' Pad bytes are read from the offset saved in the header, which is the index in force
            ' when the file was encrypted.
            long3ToSkip = int64_OTPfileStartPosition
            fsWork.Position = int64EncryptedFileHeaderLen
            pbrProgress.Maximum = startingLen \ valIncrement
            fsOTP.Position = long3ToSkip
            For statusblock = 1 To int32NumOfMillions
                int64InputFileBytesRead = fsWork.Read(arrWorkBytesD, 0, int32OneMillion)
                int64_OTPfileBytesRead = fsOTP.Read(arrOTPBytesD, 0, int32OneMillion)
                long3ToSkip = long3ToSkip + int32OneMillion
                fsOTP.Position = long3ToSkip
                For counter = 0 To int32OneMillion - 1
                    arrResultBytesD(counter) = arrWorkBytesD(counter) Xor arrOTPBytesD(counter)
                    If counter Mod valIncrement = 0 Then
                        pbrProgress.Value = (statusblock * int32OneMillion) \ valIncrement
                        Application.DoEvents()
                    End If
                Next
                fsC.Write(arrResultBytesD, 0, int32OneMillion)
            Next
            int64InputFileBytesRead = fsWork.Read(arrWorkBytesD, 0, int32MillionsRemnant)
            fsOTP.Position = long3ToSkip
            int64_OTPfileBytesRead = fsOTP.Read(arrOTPBytesD, 0, int32MillionsRemnant)
            For counter = 1 To int32MillionsRemnant
                arrResultBytesD(counter - 1) = arrWorkBytesD(counter - 1) Xor arrOTPBytesD(counter - 1)
                If counter Mod valIncrement = 0 Then
                    pbrProgress.Value = ((int32NumOfMillions * int32OneMillion) + counter) \ valIncrement
                    Application.DoEvents()
                End If
            Next
            fsC.Write(arrResultBytesD, 0, int32MillionsRemnant)
            fsWork.Close()
            fsOTP.Close()
            fsC.Close()
            'Deal with zipping
            'stringPlainTextFile is the correct file name from declaration step above
            fsWork.Dispose()
            fsOTP.Dispose()
            fsC.Dispose()
            Select Case stringSecurityByte
                Case "2"
                    Dim fbdSaveDir As FolderBrowserDialog
                    booleanSelectAnotherPath = False
                    ' The busy dialog decompresses; if it sets booleanSelectAnotherPath because
                    ' the target exists, the user picks another folder and the dialog runs again
                    ' until the flag is false.
                    Do
                        frmBusy.ShowDialog()
                        frmBusy.Dispose()    'Mono raises Shown once a form; the next operation needs a new one.
                        If booleanSelectAnotherPath = True Then
                            fbdSaveDir = New FolderBrowserDialog
                            With fbdSaveDir
                                .RootFolder = Environment.SpecialFolder.MyComputer
                                .SelectedPath = stringOutputFileDir
                                .Description = "File exists in folder.  Please create or select another folder."
                                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                    stringOutputFileDir = fbdSaveDir.SelectedPath
                                End If
                                ' The chosen folder always gets a trailing backslash before it is
                                ' shown and used.
                                If Not stringOutputFileDir.Substring(stringOutputFileDir.Length - 1) = "\" Then
                                    stringOutputFileDir = stringOutputFileDir & "\"
                                End If
                                textboxOutputFileDir.Text = stringOutputFileDir
                                If booleanSelectAnotherPath Then
                                    'Loop back around
                                End If
                            End With
                        Else    'First time through the loop and in all normal operation.
                            'No op
                        End If
                    Loop Until booleanSelectAnotherPath = False
                    'stringPlainTextFileC is different than stringPlainTextFile if using compression.
                Case Else
            End Select

            Me.Refresh()
            If stringSecurityByte = "2" Then IO.File.Delete(stringTempFullWorkFilename)
            pbrProgress.Value = pbrProgress.Maximum
            lblFileExtension.Enabled = True
            textboxFileExtension.Enabled = True
            textboxFileExtension.Text = strSavedWorkFileExt
            Try
                Dim objCRC32 As New CRC32()
                Dim fsCRC As FileStream
                Dim int32CRC32 As Int32
                ' The CRC is recomputed over the final plain file; a failure only shows a message,
                ' and the comparison below then reports the mismatch.
                fsCRC = New FileStream(stringPlainTextFile, FileMode.Open)
                int32CRC32 = BitConverter.ToInt32(objCRC32.ComputeHash(fsCRC), 0)
                fsCRC.Close()
                stringCRC32 = int32CRC32.ToString("X").PadLeft(8, "0"c)
            Catch ex As Exception
                MessageBox.Show("Unexpected error.  " & ex.Message)
            End Try
            Dim strReturnValue As String
            ' Advances the index to the end of the bytes this file used, start + data length
            ' (2,000,000 + 2,500,000 = 4,500,000); a value at or below the stored index leaves the
            ' index unchanged.
            strReturnValue = fncUpdateOTPindexFile(stringOTPIndexFileName, int64_OTPfileStartPosition + startingLen)
            If strReturnValue = "Success" Then
                If booleanMailEnabled Then
                    buttonSendMail.Enabled = True
                Else
                    buttonSendMail.Enabled = False
                End If
            Else
                MessageBox.Show("Error updating OTP index file [NSR]", "Update error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' A matching CRC is the only proof that the right pad bytes were used; otherwise the
            ' output is kept and flagged as not decrypted.
            If stringCRC32 = stringExtractedCRC32 Then
                MessageBox.Show("File successfully decrypted.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("File written but NOT successfully decrypted.  Causes:" & Environment.NewLine & "    Cryptra or OTP file corrupt or tampered with or internal error.", _
                                "Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        ' Deletion targets the file the user originally picked, not a temporary compressed copy,
        ' and No is the default answer.
        If checkboxDeleteAfter.Checked Then
            stringDeleteInputFileMessage = "OK to delete the following file?" & Environment.NewLine & Environment.NewLine & _
                                           stringOriginalInputFilename & Environment.NewLine & Environment.NewLine
            stringTitle = "Delete Input File?"
            dlgResult = MessageBox.Show(stringDeleteInputFileMessage, stringTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dlgResult = DialogResult.Yes Then Call subSecureDelete(stringOriginalInputFilename)
        End If
        ' The pad section is reset after each run, so another medium must be selected before Start
        ' is enabled again.
        booSkipChangeEvent = True
        Call subOTPsectionUpdate(0, 0, 0)
        booSkipChangeEvent = False
        lblNeededOTPmedia.Enabled = False
        textboxNeededOTPmedia.BackColor = SystemColors.Control
        textboxNeededOTPmedia.Enabled = False
        textboxOTPFilesRemaining.Text = ""
        labelMaxBytesFoundInOTPfile.Text = ""
        buttonStart.Enabled = False
        btnExit.Focus()
    End Sub
    ''' <summary>
    ''' Hands the path to BackgroundWorker1 so the secure erase runs off the UI thread; the result
    ''' is reported in RunWorkerCompleted.
    ''' </summary>
    Private Sub subSecureDelete(ByVal strFileToDelete As String)
        Dim arg As ArgumentType
        arg = New ArgumentType
        arg._a = strFileToDelete
        BackgroundWorker1.RunWorkerAsync(arg)
    End Sub
    Private Sub buttonSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSendMail.Click
        Call SendMailWithAttachmentFromFile(stringNewlyEncryptedCryptraFile)
        buttonSendMail.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds a message from the mail settings with the encrypted file attached and sends it
    ''' asynchronously. The message itself is passed as user state so that the completion handler
    ''' can read the subject and dispose it.
    ''' </summary>
    Public Sub SendMailWithAttachmentFromFile(ByVal strEFN As String)
        Dim mailbody As String = stringALRORIOProductName & " -- Unbreakable Encryption"
        Dim mail As New MailMessage
        mail.From = New MailAddress(stringMailSender)
        mail.To.Add(stringMailTo)
        mail.Subject = "Cryptra message."
        mail.Body = mailbody & Environment.NewLine & Environment.NewLine & "This message has a Cryptra encrypted file attached."
        mail.Attachments.Add(New Attachment(strEFN))
        Dim userState As Object = mail

        Dim sndr As New SmtpClient(stringMailServer, int32MailServerPort)
        AddHandler sndr.SendCompleted, AddressOf SmtpClient_OnCompleted
        With sndr
            .UseDefaultCredentials = False
            .Credentials = New System.Net.NetworkCredential(stringMailUserID, stringMailPwd)
            .DeliveryMethod = SmtpDeliveryMethod.Network
            If booleanMailSSL = True Then
                .EnableSsl = True
            Else
                .EnableSsl = False
            End If
            .Host = stringMailServer
            .Port = int32MailServerPort
        End With
        ' The progress bar switches to marquee style while sending, because SendAsync reports no
        ' byte progress; SmtpClient_OnCompleted switches it back.
        pbrProgress.MarqueeAnimationSpeed = 30
        pbrProgress.Style = ProgressBarStyle.Marquee
        labelProgressBar.Text = stringPBRsendingMail
        labelProgressBar.Refresh()
        Try
            sndr.SendAsync(mail, userState)
        Catch exc As Exception
            MessageBox.Show("Failed to send mail.  " & exc.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs when SendAsync finishes. It restores the progress bar, reports a cancel, an error or a
    ''' success, and disposes the message, which releases the attachment.
    ''' </summary>
    Public Sub SmtpClient_OnCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim mail As MailMessage = e.UserState
        Dim subjectString As String = mail.Subject
        pbrProgress.MarqueeAnimationSpeed = 0
        pbrProgress.Style = ProgressBarStyle.Blocks
        pbrProgress.Value = 0
        labelProgressBar.Text = stringPBRedLabel
        labelProgressBar.Refresh()
        If e.Cancelled Then
            MessageBox.Show("Send canceled for mail with subject: ", (subjectString))
        End If
        If e.Error IsNot Nothing Then
            MessageBox.Show("Error occurred when sending mail " & (subjectString) & " " & (e.Error.ToString))
        Else
            MessageBox.Show("Mail successfully sent.", "Mail Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        mail.Dispose()
    End Sub
    Private Sub MailSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MailSetupToolStripMenuItem.Click
        frmMailSetupCryptra.Show()
    End Sub
    ''' <summary>
    ''' Returns the MD5 of the input's bytes in the system default encoding as 32 lower-case hex
    ''' characters; the caller upper-cases the result.
    ''' </summary>
    Public Function funcGetMd5Hash(ByVal input As String) As String
        'MD5 Hash function here
        Dim md5Hasher As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim bytes As Byte() = md5Hasher.ComputeHash(System.Text.Encoding.Default.GetBytes(input))
        Dim builder As System.Text.StringBuilder = New System.Text.StringBuilder()
        For i As Integer = 0 To bytes.Length - 1
            builder.Append(bytes(i).ToString("x2"))
        Next

        Return builder.ToString()
    End Function
    ''' <summary>
    ''' Sets the output folder from a folder dialog; a cancelled dialog keeps the previous folder.
    ''' </summary>
    Private Sub buttonSelectOutputDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSelectOutputDir.Click
        Dim fbdSaveDir As FolderBrowserDialog
        fbdSaveDir = New FolderBrowserDialog
        With fbdSaveDir
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = "C:\"
            .Description = "Select the output directory"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                stringOutputFileDir = .SelectedPath
            End If
        End With
        If Not stringOutputFileDir.Substring(stringOutputFileDir.Length - 1, 1) = "\" Then
            stringOutputFileDir = stringOutputFileDir & "\"
            textboxOutputFileDir.Text = stringOutputFileDir
        End If
    End Sub
    ''' <summary>
    ''' Takes a typed output folder and adds a trailing backslash so that file names can be appended
    ''' to it.
    ''' </summary>
    Private Sub textboxOutputFileDir_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles textboxOutputFileDir.LostFocus
        stringOutputFileDir = textboxOutputFileDir.Text
        If Not stringOutputFileDir.Substring(stringOutputFileDir.Length - 1, 1) = "\" Then
            stringOutputFileDir = stringOutputFileDir & "\"
            textboxOutputFileDir.Text = stringOutputFileDir
        End If
    End Sub

    ''' <summary>
    ''' Writes the embedded deletion tool to the temp folder, runs it hidden on the file with three
    ''' overwrite passes, waits, and returns its exit code as the result; the tool file is then
    ''' removed.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim aType As ArgumentType
        aType = CType(e.Argument, ArgumentType)
        Dim strTempPath As String
        strTempPath = IO.Path.GetTempPath
        My.Computer.FileSystem.WriteAllBytes(strTempPath & "sdelete.exe", My.Resources.sdelete, False)
        Dim procDelete As New Process()
        procDelete.StartInfo.UseShellExecute = False
        'Secure delete with three overwrite passes.
        procDelete.StartInfo.Arguments = " -p 3 """ & aType._a & """"
        procDelete.StartInfo.FileName = strTempPath & "sdelete.exe"
        procDelete.StartInfo.CreateNoWindow = True
        procDelete.Start()
        procDelete.WaitForExit()
        e.Result = procDelete.ExitCode
        Try
            IO.File.Delete(strTempPath & "sdelete.exe")
        Catch ex As UnauthorizedAccessException
            'Do nothing.
        Catch ex As Exception
            MessageBox.Show("Please report this exception to Example Vendor." & Environment.NewLine & Environment.NewLine & ex.Message, "Unhandled Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Erasure counts as successful only if DoWork threw nothing and the tool's exit code is 0.
        If e.Error Is Nothing AndAlso e.Result = 0 Then
            MessageBox.Show("File securely erased.", "Secure Erase Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("File NOT securely erased.", "Secure Erase Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Downloads a small version file and compares its first line with the current version; if it
    ''' differs and is not empty, it offers to download the setup file, start it and end this
    ''' program.
    ''' </summary>
    Private Sub subCheckForNewVersion(ByRef currentVersion As String, ByRef newVersionDownloadLink As String, ByRef versionInfoLink As String, ByRef versionInfoDownloadDestinationFile As String, ByRef NewVersionDownloadDestination As String)
        'currentVersion is the version of this application, compared with the newest version on the server.
        'versionInfoLink is a link to the file holding the newest version number.
        'newVersionDownloadLink is a link to the latest setup file.
        'versionInfoDownloadDestinationFile is where the version file is temporarily stored.
        'NewVersionDownloadDestination is where the setup file is saved.
        Dim userChoice As DialogResult

        ' Leftover files from an earlier check are removed first, and failures to delete them are
        ' ignored.
        Try
            My.Computer.FileSystem.DeleteFile(versionInfoDownloadDestinationFile)
        Catch ex As Exception
        End Try
        Try
            My.Computer.FileSystem.DeleteFile(NewVersionDownloadDestination & "cryptrasetup.exe")
        Catch ex As Exception
        End Try

        'Check latest version on the server.
        Try
            ' Downloads with a 10,000 ms timeout, overwriting any existing file.
            My.Computer.Network.DownloadFile(versionInfoLink, versionInfoDownloadDestinationFile, "", "", False, 10000, True)
        Catch ex As Exception
            MessageBox.Show("Make sure that you have internet access." & Environment.NewLine & Environment.NewLine & "Error:  " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        Dim info As System.IO.StreamReader = New IO.StreamReader(versionInfoDownloadDestinationFile)
        Dim newVersion As String
        Try
            newVersion = info.ReadLine
            info.Close()
            My.Computer.FileSystem.DeleteFile(versionInfoDownloadDestinationFile)
            ' Any difference in the text counts as a newer version; an empty first line is treated
            ' as "latest".
            If newVersion <> currentVersion And newVersion <> "" Then
                userChoice = MessageBox.Show("New version available." & Environment.NewLine & Environment.NewLine & "The version that you are using:  " & currentVersion & Environment.NewLine & _
                                             "The latest available version is:  " & newVersion & Environment.NewLine & Environment.NewLine & _
                                             "Do you wish to download and install the latest version?" & Environment.NewLine, _
                                             "Check for Updates", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If userChoice = Windows.Forms.DialogResult.Yes Then
                    Try
                        My.Computer.Network.DownloadFile(newVersionDownloadLink, NewVersionDownloadDestination & "cryptrasetup.exe", "", "", False, 10000, True)
                        System.Diagnostics.Process.Start(NewVersionDownloadDestination & "cryptrasetup.exe")
                        'End current Form.
                        End
                    Catch ex As Exception
                        MessageBox.Show("Can't reach web site.  Please try again later." & Environment.NewLine & Environment.NewLine & "Error:  " & ex.Message, "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End Try
                End If
            Else
                MessageBox.Show("You are using the latest version.", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            If Not info Is Nothing Then
                info.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Passes the temp folder as both the version file location and the setup download location,
    ''' and shows a busy cursor while the check runs.
    ''' </summary>
    Private Sub subCheckForUpdates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdatesMenuItem.Click
        Dim strTempPath As String
        strTempPath = IO.Path.GetTempPath

        Me.Refresh()
        Me.Cursor = Cursors.AppStarting
        'Call the function to CheckForNewVersion.
        subCheckForNewVersion(stringCryptraCurrentVersion, stringCryptraSetupURL, stringCryptraVersionInfoURL, strTempPath & "CVI.txt", strTempPath)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ViewChangeLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewChangeLogToolStripMenuItem.Click
        ChangeLogRichTextBox.ShowDialog()
    End Sub
    Private Sub HelpContextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpContextToolStripMenuItem.Click
        HelpRichTextBox.ShowDialog()
    End Sub

End Class
