' A CheckBox with double buffering turned on to reduce repaint flicker.
Imports System.Windows.Forms

Public Class ImageCheckButton
    Inherits CheckBox

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
