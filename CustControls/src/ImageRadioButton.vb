' A RadioButton with double buffering turned on to reduce repaint flicker.
Imports System.Windows.Forms

Public Class ImageRadioButton
    Inherits RadioButton

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
