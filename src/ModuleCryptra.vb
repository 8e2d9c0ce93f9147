Module ModuleCryptra
    Public int32MillisecondsToDisplaySplashScreen As Integer = 3000
    Public frmSplash As CryptraSplash
    Public splashTimer As Timer
    Public Class ArgumentType
        Public _a As String
        Public _tmpWorkDir As String
        Public _tmpWorkFN As String

        Public _exitvalue As Long
    End Class

    Public stringOTPMailFileName As String = ""
    Public stringMailType As String = "Gmail"
    Public stringMailTo As String
    Public stringMailSender As String
    Public stringMailPwd As String
    Public stringMailUserID As String
    Public stringMailServer As String
    Public int32MailServerPort As Integer = 25
    Public int32MailItemsToSave As Integer = 0
    Public booleanMailEnabled As Boolean = False
    Public booleanMailSSL As Boolean = False
    Public booleanHandleCreated As Boolean = False
    Public booleanFormShown As Boolean = False
    Public booleanSkipThisChangeAction As Boolean = False

    Public stringCurrentWorkFile As String
    Public stringCurrentWorkFileExt As String

    Public booleanUsingcompression As Boolean = False
    Public booleanOTPbytesSaved As Boolean = False

    'Files passed back from Compression and DeCompression processes
    ' for OTP file handling.  These equate to the 4 files passed from Cryptra
    Public stringTempFullWorkFilename As String
    Public stringPlainTextFileC As String
    Public stringOriginalInputFilename As String
    Public stringDeleteInputFileMessage As String

    Public Const stringCompressionOperation As String = "Compression"
    Public Const stringDeCompressionOperation As String = "DeCompression"
    Public stringZipOp As String
    Public booleanZipOpFinished As Boolean = False

    Public stringCryptraCurrentVersion As String = My.Application.Info.Version.ToString
    Public stringCryptraWebPageURL As String = "http://www.vendor.example/Products/Cryptra/cryptra.html"
    Public stringCryptraVersionInfoURL As String = "HTTP://vendor.example/cryptraversioninfo.txt"
    Public stringCryptraSetupURL As String = "HTTP://vendor.example/downloads_02/cryptrasetup.exe"
    Public Const stringconstALRORIO_URL As String = "http://www.vendor.example/padfiles/hidden_files"

    'OTP Provider File generation constants
    Public stringOutputFileDir As String
    Public stringPlainTextFile As String
    Public int32OneMillion As Integer = 1000000
    Public int32NumOfMillions As Integer
    Public int32MillionsRemnant As Integer
    Public int64TempFullWorkFilenameSize As Long

    'Other Variables used
    Public stringZipPwd As String = ""
    Public stringCRC32 As String = ""
    Public stringTempWorkFilename As String = "b.mbz"
    Public booleanNotAGoodPath As Boolean = True
    Public booleanSelectAnotherPath As Boolean = False
    Public booTrialResetIDX As Boolean = False

    Public Sub subGetMailSetup()
        'intMailEnable (0 = Mail is disabled = default, 1 = Mail enabled)
        'strMailSender
        'strMailTo
        'strMailType (Yahoo, Google, Microsoft, POP(Other)Ezine
        'strNsMialServer
        'strlUserID
        'strPwd
        'intIncludePwd (0 = Don't email Pwd to myself = default, 1 = Email Pwd to myself)
        Dim intMailEnable, intMailDefault As Integer
        Dim strGMailEncrypted As String
        intMailDefault = 0
        Try
            Dim filepointer As System.IO.StreamReader
            filepointer = System.IO.File.OpenText(stringOTPMailFileName)
            intMailEnable = filepointer.ReadLine
            filepointer.Close()

        Catch ex1 As System.IO.FileNotFoundException
            Dim xfile As System.IO.FileStream = Nothing
            If Not System.IO.File.Exists(stringOTPMailFileName) Then
                xfile = System.IO.File.Create(stringOTPMailFileName)
                xfile.Close()
            End If

            Using writefile As New System.IO.StreamWriter(stringOTPMailFileName)
                writefile.Write(intMailDefault.ToString)
                writefile.Close()
            End Using
            Exit Sub
        Catch ex2 As System.IO.IOException
            MessageBox.Show("The drive you selected is not ready.  Make sure the drive contains valid media.")
            intMailEnable = 0
            booleanMailEnabled = False
            Exit Sub
        Catch ex As Exception
            MessageBox.Show("An unknown error occurred.  " & ex.Message)
            intMailEnable = 0
            booleanMailEnabled = False
            Exit Sub
        End Try

        If intMailEnable = 0 Then
            booleanMailEnabled = False
        Else
            booleanMailEnabled = True
        End If
        'Setup frmMailSetupCryptra with current settings in record
        ' for Checkboxes and Radiobuttons
        ' Mail Enabled
        frmMailSetupCryptra.checkboxMailEnable.Checked = booleanMailEnabled
        Dim strBlobMailSSL As String = ""
        Using readfile As New System.IO.StreamReader(stringOTPMailFileName)
            'Global int32MailItemsToSave to preserve selection of files to save
            int32MailItemsToSave = readfile.ReadLine
            stringMailSender = readfile.ReadLine
            stringMailTo = readfile.ReadLine
            stringMailType = readfile.ReadLine
            strBlobMailSSL = readfile.ReadLine
            If strBlobMailSSL Is Nothing Then
                booleanMailSSL = False
            Else
                booleanMailSSL = CBool(strBlobMailSSL)
            End If
            stringMailServer = readfile.ReadLine
            int32MailServerPort = readfile.ReadLine
            stringMailUserID = readfile.ReadLine
            strGMailEncrypted = readfile.ReadLine
            If Not strGMailEncrypted Is Nothing Then
                'decrypt pwd stored in record
                stringMailPwd = fncEncryptDecryptString(strGMailEncrypted)
            Else
                stringMailPwd = Nothing
            End If

            'Dispose of streamreader
            readfile.Close()

            frmMailSetupCryptra.textboxMailSender.Text = stringMailSender
            frmMailSetupCryptra.textboxMailTo.Text = stringMailTo
            booleanSkipThisChangeAction = True
            Select Case stringMailType
                Case "Gmail"
                    frmMailSetupCryptra.radioMailGmail.Checked = True
                Case "Yahoo"
                    frmMailSetupCryptra.radioMailYahoo.Checked = True
                Case "Hotmail"
                    frmMailSetupCryptra.radioMailHotmail.Checked = True
                Case "POP"
                    frmMailSetupCryptra.radioMailPOP.Checked = True
                Case "Other"
                    frmMailSetupCryptra.radioMailOther.Checked = True
            End Select
            booleanSkipThisChangeAction = False
            frmMailSetupCryptra.checkboxMailSSL.Checked = booleanMailSSL
            frmMailSetupCryptra.textboxMailServer.Text = stringMailServer
            frmMailSetupCryptra.textboxMailServerPort.Text = int32MailServerPort.ToString
            frmMailSetupCryptra.textboxMailUserID.Text = stringMailUserID
            frmMailSetupCryptra.textboxMailPwd.Text = stringMailPwd
        End Using
    End Sub

    Public Function fncEncryptDecryptString(ByVal inStr As String) As String
        'Use pwd seed for calculation by using the position of the character
        ' base on it's index within the character array resulting from the
        ' conversion of the string to a character array
        Dim arrInStr As Byte()
        Dim intLenInStr As Integer = inStr.Length
        arrInStr = fncStrToByteArray(inStr)
        For j = 0 To intLenInStr - 1
            arrInStr(j) = arrInStr(j) Xor ((j * 7) Mod 31)
        Next
        fncEncryptDecryptString = fncByteArrayToStr(arrInStr)
    End Function

    Public Function fncShiftString(ByVal inStr As String) As String
        'Shift each character's ASCII value by shiftby and conv back to string
        Dim arrInStr As Byte(), intLenInStr As Integer, shiftby As Byte = 2
        intLenInStr = inStr.Length
        arrInStr = fncStrToByteArray(inStr)
        For j = 0 To intLenInStr - 1
            arrInStr(j) = arrInStr(j) + shiftby
        Next
        fncShiftString = fncByteArrayToStr(arrInStr)
    End Function

    Public Function fncStrToByteArray(ByVal str As String) As Byte()
        Dim encoding As New System.Text.UTF8Encoding()
        Return encoding.GetBytes(str)
    End Function

    Public Function fncByteArrayToStr(ByVal byteArray As Byte()) As String
        Dim enc As New System.Text.UTF8Encoding
        Return enc.GetString(byteArray)
    End Function

    Public Sub subShowSplash()
        ' Create a new instance of the Timer.
        splashTimer = New Timer()

        ' The timer calls checks for the Tick event.
        AddHandler splashTimer.Tick, AddressOf TimerTick

        ' Let other processes run while starting.
        Application.DoEvents()

        ' Set the interval to 3 seconds.
        splashTimer.Interval = int32MillisecondsToDisplaySplashScreen

        ' Start the timer.
        splashTimer.Start()

        ' Show splash screen.
        frmSplash = New CryptraSplash

        ' Start the splash screen side form.
        frmSplash.ShowDialog()

    End Sub

    Private Sub TimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Stop the timer
        ' and close the form.
        splashTimer.Stop()
        frmSplash.Close()
    End Sub

End Module
