<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFileInfo
    Inherits CustControls.FormBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim ImageType2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton
        Me.Lab_Name = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Length = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_NameVal = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_LengthVal = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Frame = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Vdeo_Vitrate = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Resolution = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_VideoEncoder = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Sample = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Channel = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_Audio_Bitrate = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_AudioEncoder = New WELVALIX.Controls.WELVALIXLabel
        Me.Txt_Frame = New System.Windows.Forms.TextBox
        Me.Txt_VideoEncoder = New System.Windows.Forms.TextBox
        Me.Txt_Vdeo_Vitrate = New System.Windows.Forms.TextBox
        Me.Txt_Resolution = New System.Windows.Forms.TextBox
        Me.Txt_AudioEncoder = New System.Windows.Forms.TextBox
        Me.Txt_Audio_Bitrate = New System.Windows.Forms.TextBox
        Me.Txt_Channel = New System.Windows.Forms.TextBox
        Me.Txt_Sample = New System.Windows.Forms.TextBox
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_min 
        '
        Me.btn_min.Visible = False
        '
        'btn_close 
        '
        Me.btn_close.Visible = False
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        ImageType1.DisableImage = Nothing
        ImageType1.DownImage = Nothing
        ImageType1.HoverImage = Nothing
        ImageType1.NormalImage = Nothing
        ImageType1.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = ImageType1
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(414, 9)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 195
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(123, 9)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 223
        Me.Lab_Title.Text = "Title"
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        ImageType2.DisableImage = Nothing
        ImageType2.DownImage = Nothing
        ImageType2.HoverImage = Nothing
        ImageType2.NormalImage = Nothing
        ImageType2.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = ImageType2
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(207, 281)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 228
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'Lab_Name
        '
        Me.Lab_Name.AutoSize = True
        Me.Lab_Name.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Name.Location = New System.Drawing.Point(29, 63)
        Me.Lab_Name.Name = "Lab_Name"
        Me.Lab_Name.Size = New System.Drawing.Size(34, 17)
        Me.Lab_Name.TabIndex = 229
        Me.Lab_Name.Text = "Name"
        '
        'Lab_Length
        '
        Me.Lab_Length.AutoSize = True
        Me.Lab_Length.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Length.Location = New System.Drawing.Point(29, 90)
        Me.Lab_Length.Name = "Lab_Length"
        Me.Lab_Length.Size = New System.Drawing.Size(39, 17)
        Me.Lab_Length.TabIndex = 230
        Me.Lab_Length.Text = "Length"
        '
        'Lab_NameVal
        '
        Me.Lab_NameVal.AutoSize = True
        Me.Lab_NameVal.BackColor = System.Drawing.Color.Transparent
        Me.Lab_NameVal.Location = New System.Drawing.Point(97, 63)
        Me.Lab_NameVal.Name = "Lab_NameVal"
        Me.Lab_NameVal.Size = New System.Drawing.Size(52, 17)
        Me.Lab_NameVal.TabIndex = 231
        Me.Lab_NameVal.Text = "Name Val"
        '
        'Lab_LengthVal
        '
        Me.Lab_LengthVal.AutoSize = True
        Me.Lab_LengthVal.BackColor = System.Drawing.Color.Transparent
        Me.Lab_LengthVal.Location = New System.Drawing.Point(97, 90)
        Me.Lab_LengthVal.Name = "Lab_LengthVal"
        Me.Lab_LengthVal.Size = New System.Drawing.Size(58, 17)
        Me.Lab_LengthVal.TabIndex = 232
        Me.Lab_LengthVal.Text = "Length Val"
        '
        'Lab_Frame
        '
        Me.Lab_Frame.AutoSize = True
        Me.Lab_Frame.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Frame.Location = New System.Drawing.Point(26, 188)
        Me.Lab_Frame.Name = "Lab_Frame"
        Me.Lab_Frame.Size = New System.Drawing.Size(37, 17)
        Me.Lab_Frame.TabIndex = 233
        Me.Lab_Frame.Text = "Frame"
        '
        'Lab_Vdeo_Vitrate
        '
        Me.Lab_Vdeo_Vitrate.AutoSize = True
        Me.Lab_Vdeo_Vitrate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Vdeo_Vitrate.Location = New System.Drawing.Point(24, 212)
        Me.Lab_Vdeo_Vitrate.Name = "Lab_Vdeo_Vitrate"
        Me.Lab_Vdeo_Vitrate.Size = New System.Drawing.Size(66, 17)
        Me.Lab_Vdeo_Vitrate.TabIndex = 234
        Me.Lab_Vdeo_Vitrate.Text = "Vdeo Vitrate"
        '
        'Lab_Resolution
        '
        Me.Lab_Resolution.AutoSize = True
        Me.Lab_Resolution.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Resolution.Location = New System.Drawing.Point(24, 165)
        Me.Lab_Resolution.Name = "Lab_Resolution"
        Me.Lab_Resolution.Size = New System.Drawing.Size(56, 17)
        Me.Lab_Resolution.TabIndex = 235
        Me.Lab_Resolution.Text = "Resolution"
        '
        'Lab_VideoEncoder
        '
        Me.Lab_VideoEncoder.AutoSize = True
        Me.Lab_VideoEncoder.BackColor = System.Drawing.Color.Transparent
        Me.Lab_VideoEncoder.Location = New System.Drawing.Point(24, 232)
        Me.Lab_VideoEncoder.Name = "Lab_VideoEncoder"
        Me.Lab_VideoEncoder.Size = New System.Drawing.Size(76, 17)
        Me.Lab_VideoEncoder.TabIndex = 236
        Me.Lab_VideoEncoder.Text = "Video Encoder"
        '
        'Lab_Sample
        '
        Me.Lab_Sample.AutoSize = True
        Me.Lab_Sample.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Sample.Location = New System.Drawing.Point(283, 165)
        Me.Lab_Sample.Name = "Lab_Sample"
        Me.Lab_Sample.Size = New System.Drawing.Size(42, 17)
        Me.Lab_Sample.TabIndex = 237
        Me.Lab_Sample.Text = "Sample"
        '
        'Lab_Channel
        '
        Me.Lab_Channel.AutoSize = True
        Me.Lab_Channel.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Channel.Location = New System.Drawing.Point(283, 188)
        Me.Lab_Channel.Name = "Lab_Channel"
        Me.Lab_Channel.Size = New System.Drawing.Size(45, 17)
        Me.Lab_Channel.TabIndex = 238
        Me.Lab_Channel.Text = "Channel"
        '
        'Lab_Audio_Bitrate
        '
        Me.Lab_Audio_Bitrate.AutoSize = True
        Me.Lab_Audio_Bitrate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Audio_Bitrate.Location = New System.Drawing.Point(283, 211)
        Me.Lab_Audio_Bitrate.Name = "Lab_Audio_Bitrate"
        Me.Lab_Audio_Bitrate.Size = New System.Drawing.Size(71, 17)
        Me.Lab_Audio_Bitrate.TabIndex = 239
        Me.Lab_Audio_Bitrate.Text = "Audio_Bitrate"
        '
        'Lab_AudioEncoder
        '
        Me.Lab_AudioEncoder.AutoSize = True
        Me.Lab_AudioEncoder.BackColor = System.Drawing.Color.Transparent
        Me.Lab_AudioEncoder.Location = New System.Drawing.Point(283, 232)
        Me.Lab_AudioEncoder.Name = "Lab_AudioEncoder"
        Me.Lab_AudioEncoder.Size = New System.Drawing.Size(72, 17)
        Me.Lab_AudioEncoder.TabIndex = 240
        Me.Lab_AudioEncoder.Text = "AudioEncoder"
        '
        'Txt_Frame
        '
        Me.Txt_Frame.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Frame.Location = New System.Drawing.Point(112, 192)
        Me.Txt_Frame.Name = "Txt_Frame"
        Me.Txt_Frame.ReadOnly = True
        Me.Txt_Frame.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Frame.TabIndex = 244
        Me.Txt_Frame.Text = "0"
        '
        'Txt_VideoEncoder
        '
        Me.Txt_VideoEncoder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_VideoEncoder.Location = New System.Drawing.Point(112, 232)
        Me.Txt_VideoEncoder.Name = "Txt_VideoEncoder"
        Me.Txt_VideoEncoder.ReadOnly = True
        Me.Txt_VideoEncoder.Size = New System.Drawing.Size(100, 13)
        Me.Txt_VideoEncoder.TabIndex = 242
        Me.Txt_VideoEncoder.Text = "0"
        '
        'Txt_Vdeo_Vitrate
        '
        Me.Txt_Vdeo_Vitrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Vdeo_Vitrate.Location = New System.Drawing.Point(112, 211)
        Me.Txt_Vdeo_Vitrate.Name = "Txt_Vdeo_Vitrate"
        Me.Txt_Vdeo_Vitrate.ReadOnly = True
        Me.Txt_Vdeo_Vitrate.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Vdeo_Vitrate.TabIndex = 243
        Me.Txt_Vdeo_Vitrate.Text = "0"
        '
        'Txt_Resolution
        '
        Me.Txt_Resolution.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Resolution.Location = New System.Drawing.Point(112, 169)
        Me.Txt_Resolution.Name = "Txt_Resolution"
        Me.Txt_Resolution.ReadOnly = True
        Me.Txt_Resolution.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Resolution.TabIndex = 241
        Me.Txt_Resolution.Text = "0"
        '
        'Txt_AudioEncoder
        '
        Me.Txt_AudioEncoder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_AudioEncoder.Location = New System.Drawing.Point(379, 232)
        Me.Txt_AudioEncoder.Name = "Txt_AudioEncoder"
        Me.Txt_AudioEncoder.ReadOnly = True
        Me.Txt_AudioEncoder.Size = New System.Drawing.Size(100, 13)
        Me.Txt_AudioEncoder.TabIndex = 247
        Me.Txt_AudioEncoder.Text = "0"
        '
        'Txt_Audio_Bitrate
        '
        Me.Txt_Audio_Bitrate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Audio_Bitrate.Location = New System.Drawing.Point(379, 212)
        Me.Txt_Audio_Bitrate.Name = "Txt_Audio_Bitrate"
        Me.Txt_Audio_Bitrate.ReadOnly = True
        Me.Txt_Audio_Bitrate.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Audio_Bitrate.TabIndex = 248
        Me.Txt_Audio_Bitrate.Text = "0"
        '
        'Txt_Channel
        '
        Me.Txt_Channel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Channel.Location = New System.Drawing.Point(362, 192)
        Me.Txt_Channel.Name = "Txt_Channel"
        Me.Txt_Channel.ReadOnly = True
        Me.Txt_Channel.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Channel.TabIndex = 246
        Me.Txt_Channel.Text = "0"
        '
        'Txt_Sample
        '
        Me.Txt_Sample.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_Sample.Location = New System.Drawing.Point(362, 168)
        Me.Txt_Sample.Name = "Txt_Sample"
        Me.Txt_Sample.ReadOnly = True
        Me.Txt_Sample.Size = New System.Drawing.Size(100, 13)
        Me.Txt_Sample.TabIndex = 245
        Me.Txt_Sample.Text = "0"
        '
        'FrmFileInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 311)
        Me.Controls.Add(Me.Txt_AudioEncoder)
        Me.Controls.Add(Me.Txt_Audio_Bitrate)
        Me.Controls.Add(Me.Txt_Channel)
        Me.Controls.Add(Me.Txt_Sample)
        Me.Controls.Add(Me.Txt_Frame)
        Me.Controls.Add(Me.Txt_VideoEncoder)
        Me.Controls.Add(Me.Txt_Vdeo_Vitrate)
        Me.Controls.Add(Me.Txt_Resolution)
        Me.Controls.Add(Me.Lab_AudioEncoder)
        Me.Controls.Add(Me.Lab_Audio_Bitrate)
        Me.Controls.Add(Me.Lab_Channel)
        Me.Controls.Add(Me.Lab_Sample)
        Me.Controls.Add(Me.Lab_VideoEncoder)
        Me.Controls.Add(Me.Lab_Resolution)
        Me.Controls.Add(Me.Lab_Vdeo_Vitrate)
        Me.Controls.Add(Me.Lab_Frame)
        Me.Controls.Add(Me.Lab_LengthVal)
        Me.Controls.Add(Me.Lab_NameVal)
        Me.Controls.Add(Me.Lab_Length)
        Me.Controls.Add(Me.Lab_Name)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmFileInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FileInfo"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.Lab_Name, 0)
        Me.Controls.SetChildIndex(Me.Lab_Length, 0)
        Me.Controls.SetChildIndex(Me.Lab_NameVal, 0)
        Me.Controls.SetChildIndex(Me.Lab_LengthVal, 0)
        Me.Controls.SetChildIndex(Me.Lab_Frame, 0)
        Me.Controls.SetChildIndex(Me.Lab_Vdeo_Vitrate, 0)
        Me.Controls.SetChildIndex(Me.Lab_Resolution, 0)
        Me.Controls.SetChildIndex(Me.Lab_VideoEncoder, 0)
        Me.Controls.SetChildIndex(Me.Lab_Sample, 0)
        Me.Controls.SetChildIndex(Me.Lab_Channel, 0)
        Me.Controls.SetChildIndex(Me.Lab_Audio_Bitrate, 0)
        Me.Controls.SetChildIndex(Me.Lab_AudioEncoder, 0)
        Me.Controls.SetChildIndex(Me.Txt_Resolution, 0)
        Me.Controls.SetChildIndex(Me.Txt_Vdeo_Vitrate, 0)
        Me.Controls.SetChildIndex(Me.Txt_VideoEncoder, 0)
        Me.Controls.SetChildIndex(Me.Txt_Frame, 0)
        Me.Controls.SetChildIndex(Me.Txt_Sample, 0)
        Me.Controls.SetChildIndex(Me.Txt_Channel, 0)
        Me.Controls.SetChildIndex(Me.Txt_Audio_Bitrate, 0)
        Me.Controls.SetChildIndex(Me.Txt_AudioEncoder, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Btn_Ok As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Lab_Name As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Length As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_NameVal As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_LengthVal As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Frame As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Vdeo_Vitrate As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Resolution As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_VideoEncoder As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Sample As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Channel As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_Audio_Bitrate As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_AudioEncoder As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Txt_Frame As System.Windows.Forms.TextBox
    Private WithEvents Txt_VideoEncoder As System.Windows.Forms.TextBox
    Private WithEvents Txt_Vdeo_Vitrate As System.Windows.Forms.TextBox
    Private WithEvents Txt_Resolution As System.Windows.Forms.TextBox
    Private WithEvents Txt_AudioEncoder As System.Windows.Forms.TextBox
    Private WithEvents Txt_Audio_Bitrate As System.Windows.Forms.TextBox
    Private WithEvents Txt_Channel As System.Windows.Forms.TextBox
    Private WithEvents Txt_Sample As System.Windows.Forms.TextBox
End Class
