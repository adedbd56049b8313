''' <summary>
''' Form whose constructor only initializes its designer-generated components.
''' </summary>
Public Class FrmRegister

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
