Imports System.Windows.Forms

''' <summary>
''' Holds one empty shared method, with a private constructor that stops code outside the class from
''' creating instances.
''' </summary>
Class Program

    Private Sub New()
    End Sub

    <STAThread()> _
    Public Shared Sub subSelectOutputDir()
    End Sub

End Class
