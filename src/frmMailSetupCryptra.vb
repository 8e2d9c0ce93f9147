''' <summary>
''' Edits the mail settings kept in the mail file on the OTP medium. Loading shows them through
''' subGetMailSetup, and each mail-type radio button stores its Tag in stringMailType when it
''' becomes checked, except while subGetMailSetup is setting the buttons. Save overwrites the file
''' with nine lines, the password passed through fncEncryptDecryptString, then reads them back with
''' subGetMailSetup so the program's settings match what was saved, and closes. Cancel closes
''' without writing.
''' </summary>
Public Class frmMailSetupCryptra

    Private Sub frmMailSetupCryptra_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Show the settings as saved on the OTP medium.
        Call subGetMailSetup()
    End Sub

    Private Sub radioMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioMailGmail.CheckedChanged, _
        radioMailYahoo.CheckedChanged, radioMailHotmail.CheckedChanged, radioMailPOP.CheckedChanged, radioMailOther.CheckedChanged
        'subGetMailSetup sets booleanSkipThisChangeAction while it checks the saved choice.
        If booleanSkipThisChangeAction Then Exit Sub
        Dim radioMail As RadioButton = sender
        ' Unchecking a button also raises CheckedChanged, so only the button that is now checked
        ' sets the type.
        If radioMail.Checked Then stringMailType = radioMail.Tag
    End Sub

    Private Sub buttonMailSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMailSave.Click
        'Written in the order subGetMailSetup reads them.
        Using writefile As New System.IO.StreamWriter(stringOTPMailFileName)
            writefile.WriteLine(If(checkboxMailEnable.Checked, "1", "0"))
            writefile.WriteLine(textboxMailSender.Text)
            writefile.WriteLine(textboxMailTo.Text)
            writefile.WriteLine(stringMailType)
            writefile.WriteLine(checkboxMailSSL.Checked.ToString)
            writefile.WriteLine(textboxMailServer.Text)
            writefile.WriteLine(textboxMailServerPort.Text)
            writefile.WriteLine(textboxMailUserID.Text)
            writefile.WriteLine(fncEncryptDecryptString(textboxMailPwd.Text))
        End Using
        'The program's mail settings follow what was saved.
        Call subGetMailSetup()
        Me.Close()
    End Sub

    Private Sub buttonMailCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonMailCancel.Click
        Me.Close()
    End Sub
End Class
