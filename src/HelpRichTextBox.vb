' Shows help text by loading rich text from an embedded resource when the form loads; failures are
' reported in a message box, and the close button closes the form.
Imports System.IO

Public Class HelpRichTextBox
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' DialogResult is set before Close so that a caller of ShowDialog can read it.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub HelpTextBox_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            richtextboxHelp.Rtf = My.Resources.CryptraHelp

        Catch Ex As System.IO.FileNotFoundException

            ' A missing file only warns and leaves the form open with an empty help box.
            MessageBox.Show("Cryptra change log not found.", _
            "No change log File", MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation)

        Catch ex As Exception

            ' Any other exception shows its full text, including the stack trace, and then closes
            ' the form.
            MessageBox.Show("Help File Error:  " + ex.ToString, _
            "No Help", MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation)
            Me.Close()
        End Try

    End Sub

    Private Sub buttonHelpClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelpClose.Click

        Me.Close()

    End Sub
End Class
