''' <summary>
''' Checks the state the application's own startup path gives the main form. StartProbe subclasses
''' the generated MyApplication only to reach the protected OnCreateMainForm, which fills MainForm.
''' The form is then shown, and DoEvents lets its Load handling run before the buttons and the OTP
''' group are asserted.
''' </summary>
Public Class StartTests

    Private Class StartProbe
        Inherits Global.Cryptra.My.MyApplication

        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub MyApplicationBringsUpTheMainFormInItsLoadedState()
        FormHarness.Run(Function(text) DialogResult.OK,
            Sub(harness)
                Dim mainForm As Global.Cryptra.frmCryptra = New StartProbe().CreateMainForm()
                mainForm.Show()
                Application.DoEvents()
                Assert.True(mainForm.buttonBrowse.Enabled)
                Assert.False(mainForm.buttonStart.Enabled)
                Assert.False(mainForm.grpOTP.Enabled)
                Assert.False(mainForm.buttonSelectOutputDir.Enabled)
            End Sub)
    End Sub
End Class
