''' <summary>
''' The files of an OTP medium in a temp folder, and the state that a passed medium and licence
''' check leaves on the main form. The medium itself, a removable drive, can't exist here.
''' </summary>
Friend Class OtpMedium
    Public Const VolumeName As String = "KR912345"
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cryptra-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly OtpFileName As String = Path.Combine(Folder, "R9012345.BIN")
    Public ReadOnly IndexFileName As String = Path.Combine(Folder, "R9012345.IDX")
    Public ReadOnly IndexFileName2 As String = Path.Combine(Folder, "R9012345.IDY")
    Public ReadOnly MailFileName As String = Path.Combine(Folder, "R9012345.MAI")
    Public Const IndexXorMask As Long = 1111111111

    Public Sub New(ByVal otpSize As Integer)
        Directory.CreateDirectory(Folder)
        Dim otpBytes(otpSize - 1) As Byte
        Call New Random(7).NextBytes(otpBytes)
        File.WriteAllBytes(OtpFileName, otpBytes)
        WriteIndex(0)
    End Sub

    Public Sub WriteIndex(ByVal lastByteUsed As Long)
        File.WriteAllText(IndexFileName, (lastByteUsed Xor IndexXorMask).ToString())
        File.WriteAllText(IndexFileName2, (lastByteUsed Xor IndexXorMask).ToString())
    End Sub

    Public Function ReadIndex() As Long
        Return CLng(File.ReadAllText(IndexFileName)) Xor IndexXorMask
    End Function

    ''' <summary>What cmbOTPmedia_SelectedIndexChanged leaves after a passed check.</summary>
    Public Sub GiveState(ByVal form As frmCryptra)
        form.strOTPVolumeName = VolumeName
        form.stringOTPFileName = OtpFileName
        form.stringOTPIndexFileName = IndexFileName
        form.stringOTPIndexFileName2 = IndexFileName2
        form.int64MaxBytesFoundInOTPfile = New FileInfo(OtpFileName).Length
        form.int64LastOTPByteUsed = form.fncGetLastOTPByteUsed(IndexFileName, IndexFileName2, form.int64MaxBytesFoundInOTPfile)
        form.buttonStart.Enabled = True
    End Sub

    ''' <summary>Chooses the input file as Enter in the file name box does.</summary>
    Public Shared Sub Browse(ByVal form As frmCryptra, ByVal fileName As String)
        form.textboxInputFilename.Text = fileName
        form.booSkipOpenFileDialog = True
        form.buttonBrowse.PerformClick()
    End Sub

    ''' <summary>Browses the file, checks the medium and clicks Start.</summary>
    Public Sub Run(ByVal form As frmCryptra, ByVal fileName As String, Optional ByVal outputFolder As String = Nothing)
        Browse(form, fileName)
        If outputFolder IsNot Nothing Then stringOutputFileDir = outputFolder & "\"
        GiveState(form)
        form.buttonStart.PerformClick()
    End Sub
End Class
