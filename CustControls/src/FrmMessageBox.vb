''' <summary>
''' Form whose constructor only initializes its designer-generated components.
''' </summary>
Public Class FrmMessageBox

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
