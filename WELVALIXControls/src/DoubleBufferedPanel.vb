' Panel that does all its painting in the paint message with double buffering, which reduces
' flicker.
Partial Public Class DoubleBufferedPanel
    Inherits Panel
    Public Sub New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
End Class
