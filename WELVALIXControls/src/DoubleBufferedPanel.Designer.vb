Partial Class DoubleBufferedPanel
    Inherits Panel

#Region " Component Designer generated code "
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'RectangularBox
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Name = "RectangularBox"
        Me.Size = New System.Drawing.Size(201, 162)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
