' Stand-in for the SDelete program, which can't be had here. Cryptra writes it out from
' My.Resources.sdelete and runs it as: sdelete.exe -p <passes> "<file>".
' It overwrites the file's bytes with random data the given number of passes, then deletes it.
Module Program

    Function Main(ByVal args As String()) As Integer
        Dim intPasses As Integer = 1
        Dim strFile As String = Nothing
        Dim intArg As Integer = 0
        Do While intArg < args.Length
            If args(intArg) = "-p" AndAlso intArg + 1 < args.Length Then
                intPasses = Integer.Parse(args(intArg + 1))
                intArg += 1
            Else
                strFile = args(intArg)
            End If
            intArg += 1
        Loop
        If strFile Is Nothing OrElse Not IO.File.Exists(strFile) Then
            Console.Error.WriteLine("usage: sdelete -p passes file (file not found)")
            Return 1
        End If

        Dim rng As New Random()
        Dim arrBuffer(65535) As Byte
        Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Write)
            Dim lngLength As Long = fs.Length
            For intPass = 1 To intPasses
                fs.Position = 0
                Dim lngLeft As Long = lngLength
                Do While lngLeft > 0
                    Dim intCount As Integer = CInt(Math.Min(lngLeft, arrBuffer.Length))
                    rng.NextBytes(arrBuffer)
                    fs.Write(arrBuffer, 0, intCount)
                    lngLeft -= intCount
                Loop
                fs.Flush(True)
            Next
        End Using
        IO.File.Delete(strFile)
        Console.WriteLine("Deleted " & strFile & " after " & intPasses & " overwrite passes.")
        Return 0
    End Function

End Module
