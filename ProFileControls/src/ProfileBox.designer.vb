<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileBox
    Inherits System.Windows.Forms.UserControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_down = New WELVALIX.Controls.ImageButton()
        Me.btn_search = New WELVALIX.Controls.ImageButton()
        Me.btn_up = New WELVALIX.Controls.ImageButton()
        Me.Txt_search = New System.Windows.Forms.TextBox()
        Me.pan_device = New System.Windows.Forms.Panel()
        Me.pan_format = New System.Windows.Forms.Panel()
        Me.pan_sub = New System.Windows.Forms.Panel()
        Me.btn_custom = New WELVALIX.Controls.ImageButton()
        Me.SuspendLayout()
        '
        'btn_down
        '
        Me.btn_down.Caption = ""
        Me.btn_down.LabHint = True
        Me.btn_down.Location = New System.Drawing.Point(94, 254)
        Me.btn_down.MouDisabled = Nothing
        Me.btn_down.MouDisabledB = Nothing
        Me.btn_down.MouMouseDown = Nothing
        Me.btn_down.MouMouseDownB = Nothing
        Me.btn_down.MouMouseOn = Nothing
        Me.btn_down.MouMouseOnB = Nothing
        Me.btn_down.MouNormal = Nothing
        Me.btn_down.MouNormalB = Nothing
        Me.btn_down.Name = "btn_down"
        Me.btn_down.SetTip = Nothing
        Me.btn_down.Size = New System.Drawing.Size(39, 14)
        Me.btn_down.TabIndex = 0
        '
        'btn_search
        '
        Me.btn_search.Caption = ""
        Me.btn_search.LabHint = True
        Me.btn_search.Location = New System.Drawing.Point(144, 22)
        Me.btn_search.MouDisabled = Nothing
        Me.btn_search.MouDisabledB = Nothing
        Me.btn_search.MouMouseDown = Nothing
        Me.btn_search.MouMouseDownB = Nothing
        Me.btn_search.MouMouseOn = Nothing
        Me.btn_search.MouMouseOnB = Nothing
        Me.btn_search.MouNormal = Nothing
        Me.btn_search.MouNormalB = Nothing
        Me.btn_search.Name = "btn_search"
        Me.btn_search.SetTip = Nothing
        Me.btn_search.Size = New System.Drawing.Size(47, 14)
        Me.btn_search.TabIndex = 1
        '
        'btn_up
        '
        Me.btn_up.Caption = ""
        Me.btn_up.LabHint = True
        Me.btn_up.Location = New System.Drawing.Point(127, 254)
        Me.btn_up.MouDisabled = Nothing
        Me.btn_up.MouDisabledB = Nothing
        Me.btn_up.MouMouseDown = Nothing
        Me.btn_up.MouMouseDownB = Nothing
        Me.btn_up.MouMouseOn = Nothing
        Me.btn_up.MouMouseOnB = Nothing
        Me.btn_up.MouNormal = Nothing
        Me.btn_up.MouNormalB = Nothing
        Me.btn_up.Name = "btn_up"
        Me.btn_up.SetTip = Nothing
        Me.btn_up.Size = New System.Drawing.Size(64, 17)
        Me.btn_up.TabIndex = 2
        '
        'Txt_search
        '
        Me.Txt_search.Location = New System.Drawing.Point(5, 16)
        Me.Txt_search.Name = "Txt_search"
        Me.Txt_search.Size = New System.Drawing.Size(128, 20)
        Me.Txt_search.TabIndex = 3
        '
        'pan_device
        '
        Me.pan_device.Location = New System.Drawing.Point(3, 148)
        Me.pan_device.Name = "pan_device"
        Me.pan_device.Size = New System.Drawing.Size(200, 100)
        Me.pan_device.TabIndex = 1
        '
        'pan_format
        '
        Me.pan_format.Location = New System.Drawing.Point(3, 42)
        Me.pan_format.Name = "pan_format"
        Me.pan_format.Size = New System.Drawing.Size(200, 100)
        Me.pan_format.TabIndex = 0
        '
        'pan_sub
        '
        Me.pan_sub.AutoScroll = True
        Me.pan_sub.Location = New System.Drawing.Point(209, 3)
        Me.pan_sub.Name = "pan_sub"
        Me.pan_sub.Size = New System.Drawing.Size(204, 276)
        Me.pan_sub.TabIndex = 2
        '
        'btn_custom
        '
        Me.btn_custom.BackColor = System.Drawing.Color.Transparent
        Me.btn_custom.Caption = "Customize"
        Me.btn_custom.LabHint = True
        Me.btn_custom.Location = New System.Drawing.Point(1, 254)
        Me.btn_custom.MouDisabled = Nothing
        Me.btn_custom.MouDisabledB = Nothing
        Me.btn_custom.MouMouseDown = Nothing
        Me.btn_custom.MouMouseDownB = Nothing
        Me.btn_custom.MouMouseOn = Nothing
        Me.btn_custom.MouMouseOnB = Nothing
        Me.btn_custom.MouNormal = Nothing
        Me.btn_custom.MouNormalB = Nothing
        Me.btn_custom.Name = "btn_custom"
        Me.btn_custom.SetTip = Nothing
        Me.btn_custom.ShowCaption = True
        Me.btn_custom.Size = New System.Drawing.Size(87, 14)
        Me.btn_custom.TabIndex = 7
        '
        'ProfileBox
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.btn_custom)
        Me.Controls.Add(Me.pan_sub)
        Me.Controls.Add(Me.pan_format)
        Me.Controls.Add(Me.pan_device)
        Me.Controls.Add(Me.Txt_search)
        Me.Controls.Add(Me.btn_up)
        Me.Controls.Add(Me.btn_search)
        Me.Controls.Add(Me.btn_down)
        Me.Name = "ProfileBox"
        Me.Size = New System.Drawing.Size(415, 280)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_down As ImageButton
    Friend WithEvents btn_search As ImageButton
    Friend WithEvents btn_up As ImageButton
    Friend WithEvents Txt_search As System.Windows.Forms.TextBox
    Friend WithEvents pan_device As System.Windows.Forms.Panel
    Friend WithEvents pan_format As System.Windows.Forms.Panel
    Friend WithEvents pan_sub As System.Windows.Forms.Panel
    Friend WithEvents btn_custom As ImageButton

End Class
