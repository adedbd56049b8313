' A DataGridView that paints its BackgroundImage behind the grid instead of the plain background
' fill.
Imports System.Drawing
Imports System.Windows.Forms

Public Class ImageDataGridView
    Inherits DataGridView

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

    Protected Overrides Sub PaintBackground(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal gridBounds As System.Drawing.Rectangle)
        If BackgroundImage Is Nothing Then
            MyBase.PaintBackground(graphics, clipBounds, gridBounds)
        Else
            ' The image is drawn at natural size from the top-left of gridBounds and clipped to
            ' it: a larger image is cut off, and a smaller one leaves the rest unfilled.
            graphics.DrawImageUnscaledAndClipped(Me.BackgroundImage, gridBounds)
        End If
    End Sub
End Class
