' Stand-in for the Cryptra setup program that the vendor's site serves, which can't be had here.
' Check for Updates downloads and starts it; it only says what it is and installs nothing.
Module Program

    Sub Main()
        MessageBox.Show("This is the stand-in for the Cryptra setup program. It installs nothing.", "Cryptra Setup (stand-in)")
    End Sub

End Module
