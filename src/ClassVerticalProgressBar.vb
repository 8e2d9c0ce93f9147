''' <summary>
''' A progress bar that fills upward from the bottom, painted by itself so that it looks the same
''' on every platform.
''' </summary>
Public Class ClassVerticalProgressBar
    Inherits ProgressBar

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim rectBar As Rectangle = Me.ClientRectangle
        Dim int32FillHeight As Integer = 0
        If Maximum > Minimum Then
            int32FillHeight = CInt((rectBar.Height - 2) * CLng(Value - Minimum) \ (Maximum - Minimum))
        End If
        e.Graphics.Clear(SystemColors.Control)
        ControlPaint.DrawBorder3D(e.Graphics, rectBar, Border3DStyle.SunkenOuter)
        Using brushFill As New SolidBrush(If(Enabled, SystemColors.Highlight, SystemColors.ControlDark))
            e.Graphics.FillRectangle(brushFill, 1, rectBar.Height - 1 - int32FillHeight, rectBar.Width - 2, int32FillHeight)
        End Using
    End Sub
End Class
