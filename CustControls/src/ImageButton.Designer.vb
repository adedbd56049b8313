Partial Class ImageButton

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ImageButton
        '
        Me.BackColor = System.Drawing.Color.LightPink
        Me.Name = "ImageButton"
        Me.Size = New System.Drawing.Size(117, 35)
        Me.ResumeLayout(False)

    End Sub

End Class
