Namespace fenratia.Security.Cryptography

    ''' <summary>
    ''' The standard CRC-32 (polynomial EDB88320, reflected, initial value and final XOR FFFFFFFF)
    ''' as a hash algorithm. The 4-byte hash holds the checksum most significant byte first.
    ''' </summary>
    Public Class CRC32
        Inherits System.Security.Cryptography.HashAlgorithm

        ''' <summary>
        ''' Built once and shared by every instance; entry n is the register value after byte n has
        ''' gone through eight reflected shift steps, so entry 0 stays 0.
        ''' </summary>
        Private Shared ReadOnly arrTable As UInteger() = fncBuildTable()
        Private uintCRC As UInteger

        Public Sub New()
            ' HashSize reports 32 bits, matching the four bytes HashFinal returns.
            HashSizeValue = 32
            Initialize()
        End Sub

        Private Shared Function fncBuildTable() As UInteger()
            Dim arrEntries(255) As UInteger
            For intIndex As UInteger = 0 To 255
                Dim uintEntry As UInteger = intIndex
                For intBit = 1 To 8
                    ' A low bit of 1 is shifted out and the polynomial is XORed in; a 0 bit only
                    ' shifts.
                    If (uintEntry And 1UI) = 1UI Then
                        uintEntry = (uintEntry >> 1) Xor &HEDB88320UI
                    Else
                        uintEntry = uintEntry >> 1
                    End If
                Next
                arrEntries(intIndex) = uintEntry
            Next
            Return arrEntries
        End Function

        Public Overrides Sub Initialize()
            uintCRC = &HFFFFFFFFUI
        End Sub

        Protected Overrides Sub HashCore(ByVal array As Byte(), ByVal ibStart As Integer, ByVal cbSize As Integer)
            For intIndex = ibStart To ibStart + cbSize - 1
                ' The register's low byte XOR the input byte picks the table entry, which is XORed
                ' with the register shifted right by 8; a cbSize of 0 runs no iterations.
                uintCRC = (uintCRC >> 8) Xor arrTable(CInt((uintCRC Xor array(intIndex)) And &HFFUI))
            Next
        End Sub

        Protected Overrides Function HashFinal() As Byte()
            Dim uintResult As UInteger = uintCRC Xor &HFFFFFFFFUI
            ' Most significant byte first, so &H12345678 becomes the bytes 12 34 56 78.
            Return New Byte() {CByte(uintResult >> 24), CByte((uintResult >> 16) And &HFFUI), CByte((uintResult >> 8) And &HFFUI), CByte(uintResult And &HFFUI)}
        End Function
    End Class

End Namespace
