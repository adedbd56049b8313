Partial Class FormBase
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private WithEvents timer_start As System.Windows.Forms.Timer
    Protected pic_main As System.Windows.Forms.PictureBox
    Protected btn_min As CustControls.ImageButton
    Protected btn_close As CustControls.ImageButton

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.timer_start = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'timer_start
        '
        '
        'FormBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 262)
        Me.Name = "FormBase"
        Me.Text = "Form1"
        Me.ResumeLayout(False)

    End Sub

End Class
