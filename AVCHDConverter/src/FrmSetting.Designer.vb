<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetting
    Inherits CustControls.FormBase

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Button1_image1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Button1_image2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Button5_image1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Button5_image2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton
        Me.WelvalixImageList1 = New WELVALIX.Controls.WELVALIXImageList
        Me.tip_pic_lock = New System.Windows.Forms.ToolTip(Me.components)
        Me.Btn_Default = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Cancel = New WELVALIX.Controls.WELVALIXImageButton
        Me.Pan_Audio = New System.Windows.Forms.Panel
        Me.Cmb_AudioEncoder = New System.Windows.Forms.ComboBox
        Me.Lab_AudioEncoder = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_AudioChannel = New System.Windows.Forms.ComboBox
        Me.Lab_SampleRate = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_AudioBitrate = New System.Windows.Forms.ComboBox
        Me.Lab_AudioBitrate = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_SampleRate = New System.Windows.Forms.ComboBox
        Me.Lab_AudioChannel = New WELVALIX.Controls.WELVALIXLabel
        Me.Pan_Video = New System.Windows.Forms.Panel
        Me.Lab_VideoEncoder = New WELVALIX.Controls.WELVALIXLabel
        Me.rd_optimal = New WELVALIX.Controls.WELVALIXRadioButton
        Me.rd_mini = New WELVALIX.Controls.WELVALIXRadioButton
        Me.rd_best = New WELVALIX.Controls.WELVALIXRadioButton
        Me.Lab_Resolution_ = New WELVALIX.Controls.WELVALIXLabel
        Me.pic_Resolution_lock = New System.Windows.Forms.PictureBox
        Me.txt_Resolution_y = New System.Windows.Forms.TextBox
        Me.txt_Resolution_x = New System.Windows.Forms.TextBox
        Me.Cmb_Resolution = New System.Windows.Forms.ComboBox
        Me.Lab_Resolution = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_VideoBitrate = New System.Windows.Forms.ComboBox
        Me.Lab_FrameRate = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_VideoBitrate = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_FrameRate = New System.Windows.Forms.ComboBox
        Me.Cmb_VideoEncoder = New System.Windows.Forms.ComboBox
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Default, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Audio.SuspendLayout()
        Me.Pan_Video.SuspendLayout()
        CType(Me.pic_Resolution_lock, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Button1_image1.DisableImage = Nothing
        Button1_image1.DownImage = Nothing
        Button1_image1.HoverImage = Nothing
        Button1_image1.NormalImage = Nothing
        Button1_image1.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = Button1_image1
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(468, 0)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 196
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        Me.Btn_Exit.Visible = False
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(195, 18)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 224
        Me.Lab_Title.Text = "Title"
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        Button5_image1.DisableImage = Nothing
        Button5_image1.DownImage = Nothing
        Button5_image1.HoverImage = Nothing
        Button5_image1.NormalImage = Nothing
        Button5_image1.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = Button5_image1
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(227, 365)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 229
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'WelvalixImageList1
        '
        Me.WelvalixImageList1.Location = New System.Drawing.Point(419, 18)
        Me.WelvalixImageList1.Name = "WelvalixImageList1"
        Me.WelvalixImageList1.Size = New System.Drawing.Size(46, 29)
        Me.WelvalixImageList1.TabIndex = 230
        Me.WelvalixImageList1.Text = "WelvalixImageList1"
        '
        'tip_pic_lock
        '
        Me.tip_pic_lock.AutomaticDelay = 200
        Me.tip_pic_lock.AutoPopDelay = 5000
        Me.tip_pic_lock.InitialDelay = 200
        Me.tip_pic_lock.ReshowDelay = 40
        '
        'Btn_Default
        '
        Me.Btn_Default.BackColor = System.Drawing.Color.Transparent
        Button1_image2.DisableImage = Nothing
        Button1_image2.DownImage = Nothing
        Button1_image2.HoverImage = Nothing
        Button1_image2.NormalImage = Nothing
        Button1_image2.UpImage = Nothing
        Me.Btn_Default.BackControlImage = Button1_image2
        Me.Btn_Default.ButtonState = Nothing
        Me.Btn_Default.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Default.DisabledImage = Nothing
        Me.Btn_Default.DownImage = Nothing
        Me.Btn_Default.HoverImage = Nothing
        Me.Btn_Default.Location = New System.Drawing.Point(134, 365)
        Me.Btn_Default.Name = "Btn_Default"
        Me.Btn_Default.NormalImage = Nothing
        Me.Btn_Default.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Default.TabIndex = 231
        Me.Btn_Default.TabStop = False
        Me.Btn_Default.Text = "Default"
        Me.Btn_Default.UpImage = Nothing
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.Color.Transparent
        Button5_image2.DisableImage = Nothing
        Button5_image2.DownImage = Nothing
        Button5_image2.HoverImage = Nothing
        Button5_image2.NormalImage = Nothing
        Button5_image2.UpImage = Nothing
        Me.Btn_Cancel.BackControlImage = Button5_image2
        Me.Btn_Cancel.ButtonState = Nothing
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Cancel.DisabledImage = Nothing
        Me.Btn_Cancel.DownImage = Nothing
        Me.Btn_Cancel.HoverImage = Nothing
        Me.Btn_Cancel.Location = New System.Drawing.Point(309, 365)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.NormalImage = Nothing
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Cancel.TabIndex = 232
        Me.Btn_Cancel.TabStop = False
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UpImage = Nothing
        '
        'Pan_Audio
        '
        Me.Pan_Audio.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Audio.Controls.Add(Me.Cmb_AudioEncoder)
        Me.Pan_Audio.Controls.Add(Me.Lab_AudioEncoder)
        Me.Pan_Audio.Controls.Add(Me.Cmb_AudioChannel)
        Me.Pan_Audio.Controls.Add(Me.Lab_SampleRate)
        Me.Pan_Audio.Controls.Add(Me.Cmb_AudioBitrate)
        Me.Pan_Audio.Controls.Add(Me.Lab_AudioBitrate)
        Me.Pan_Audio.Controls.Add(Me.Cmb_SampleRate)
        Me.Pan_Audio.Controls.Add(Me.Lab_AudioChannel)
        Me.Pan_Audio.Location = New System.Drawing.Point(31, 56)
        Me.Pan_Audio.Name = "Pan_Audio"
        Me.Pan_Audio.Size = New System.Drawing.Size(434, 115)
        Me.Pan_Audio.TabIndex = 233
        '
        'Cmb_AudioEncoder
        '
        Me.Cmb_AudioEncoder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_AudioEncoder.FormattingEnabled = True
        Me.Cmb_AudioEncoder.Location = New System.Drawing.Point(92, 36)
        Me.Cmb_AudioEncoder.Name = "Cmb_AudioEncoder"
        Me.Cmb_AudioEncoder.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_AudioEncoder.TabIndex = 165
        '
        'Lab_AudioEncoder
        '
        Me.Lab_AudioEncoder.AutoSize = True
        Me.Lab_AudioEncoder.BackColor = System.Drawing.Color.Transparent
        Me.Lab_AudioEncoder.Location = New System.Drawing.Point(14, 40)
        Me.Lab_AudioEncoder.Name = "Lab_AudioEncoder"
        Me.Lab_AudioEncoder.Size = New System.Drawing.Size(49, 17)
        Me.Lab_AudioEncoder.TabIndex = 161
        Me.Lab_AudioEncoder.Text = "Encoder:"
        '
        'Cmb_AudioChannel
        '
        Me.Cmb_AudioChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_AudioChannel.FormattingEnabled = True
        Me.Cmb_AudioChannel.Location = New System.Drawing.Point(278, 64)
        Me.Cmb_AudioChannel.Name = "Cmb_AudioChannel"
        Me.Cmb_AudioChannel.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_AudioChannel.TabIndex = 168
        '
        'Lab_SampleRate
        '
        Me.Lab_SampleRate.AutoSize = True
        Me.Lab_SampleRate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_SampleRate.Location = New System.Drawing.Point(14, 69)
        Me.Lab_SampleRate.Name = "Lab_SampleRate"
        Me.Lab_SampleRate.Size = New System.Drawing.Size(71, 17)
        Me.Lab_SampleRate.TabIndex = 162
        Me.Lab_SampleRate.Text = "Sample Rate:"
        '
        'Cmb_AudioBitrate
        '
        Me.Cmb_AudioBitrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_AudioBitrate.FormattingEnabled = True
        Me.Cmb_AudioBitrate.Location = New System.Drawing.Point(278, 36)
        Me.Cmb_AudioBitrate.Name = "Cmb_AudioBitrate"
        Me.Cmb_AudioBitrate.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_AudioBitrate.TabIndex = 167
        '
        'Lab_AudioBitrate
        '
        Me.Lab_AudioBitrate.AutoSize = True
        Me.Lab_AudioBitrate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_AudioBitrate.Location = New System.Drawing.Point(219, 39)
        Me.Lab_AudioBitrate.Name = "Lab_AudioBitrate"
        Me.Lab_AudioBitrate.Size = New System.Drawing.Size(42, 17)
        Me.Lab_AudioBitrate.TabIndex = 163
        Me.Lab_AudioBitrate.Text = "Bitrate:"
        '
        'Cmb_SampleRate
        '
        Me.Cmb_SampleRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SampleRate.FormattingEnabled = True
        Me.Cmb_SampleRate.Location = New System.Drawing.Point(92, 64)
        Me.Cmb_SampleRate.Name = "Cmb_SampleRate"
        Me.Cmb_SampleRate.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_SampleRate.TabIndex = 166
        '
        'Lab_AudioChannel
        '
        Me.Lab_AudioChannel.AutoSize = True
        Me.Lab_AudioChannel.BackColor = System.Drawing.Color.Transparent
        Me.Lab_AudioChannel.Location = New System.Drawing.Point(219, 69)
        Me.Lab_AudioChannel.Name = "Lab_AudioChannel"
        Me.Lab_AudioChannel.Size = New System.Drawing.Size(54, 17)
        Me.Lab_AudioChannel.TabIndex = 164
        Me.Lab_AudioChannel.Text = "Channels:"
        '
        'Pan_Video
        '
        Me.Pan_Video.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Video.Controls.Add(Me.Lab_VideoEncoder)
        Me.Pan_Video.Controls.Add(Me.rd_optimal)
        Me.Pan_Video.Controls.Add(Me.rd_mini)
        Me.Pan_Video.Controls.Add(Me.rd_best)
        Me.Pan_Video.Controls.Add(Me.Lab_Resolution_)
        Me.Pan_Video.Controls.Add(Me.pic_Resolution_lock)
        Me.Pan_Video.Controls.Add(Me.txt_Resolution_y)
        Me.Pan_Video.Controls.Add(Me.txt_Resolution_x)
        Me.Pan_Video.Controls.Add(Me.Cmb_Resolution)
        Me.Pan_Video.Controls.Add(Me.Lab_Resolution)
        Me.Pan_Video.Controls.Add(Me.Cmb_VideoBitrate)
        Me.Pan_Video.Controls.Add(Me.Lab_FrameRate)
        Me.Pan_Video.Controls.Add(Me.Lab_VideoBitrate)
        Me.Pan_Video.Controls.Add(Me.Cmb_FrameRate)
        Me.Pan_Video.Controls.Add(Me.Cmb_VideoEncoder)
        Me.Pan_Video.Location = New System.Drawing.Point(31, 177)
        Me.Pan_Video.Name = "Pan_Video"
        Me.Pan_Video.Size = New System.Drawing.Size(434, 158)
        Me.Pan_Video.TabIndex = 234
        '
        'Lab_VideoEncoder
        '
        Me.Lab_VideoEncoder.AutoSize = True
        Me.Lab_VideoEncoder.BackColor = System.Drawing.Color.Transparent
        Me.Lab_VideoEncoder.Location = New System.Drawing.Point(14, 85)
        Me.Lab_VideoEncoder.Name = "Lab_VideoEncoder"
        Me.Lab_VideoEncoder.Size = New System.Drawing.Size(49, 17)
        Me.Lab_VideoEncoder.TabIndex = 158
        Me.Lab_VideoEncoder.Text = "Encoder:"
        '
        'rd_optimal
        '
        Me.rd_optimal.AutoSize = True
        Me.rd_optimal.checkRadioBtn = Nothing
        Me.rd_optimal.Location = New System.Drawing.Point(175, 8)
        Me.rd_optimal.Name = "rd_optimal"
        Me.rd_optimal.NoBtnDisabled = Nothing
        Me.rd_optimal.NoBtnMouseDown = Nothing
        Me.rd_optimal.NoBtnMouseOn = Nothing
        Me.rd_optimal.NoBtnNormal = Nothing
        Me.rd_optimal.Size = New System.Drawing.Size(96, 17)
        Me.rd_optimal.TabIndex = 171
        Me.rd_optimal.TabStop = True
        Me.rd_optimal.Text = "Medium quality"
        Me.rd_optimal.UnCheckRadioBtn = Nothing
        Me.rd_optimal.UseVisualStyleBackColor = True
        Me.rd_optimal.YesBtnDisabled = Nothing
        Me.rd_optimal.YesBtnMouseDown = Nothing
        Me.rd_optimal.YesBtnMouseOn = Nothing
        Me.rd_optimal.YesBtnNormal = Nothing
        '
        'rd_mini
        '
        Me.rd_mini.AutoSize = True
        Me.rd_mini.checkRadioBtn = Nothing
        Me.rd_mini.Location = New System.Drawing.Point(287, 8)
        Me.rd_mini.Name = "rd_mini"
        Me.rd_mini.NoBtnDisabled = Nothing
        Me.rd_mini.NoBtnMouseDown = Nothing
        Me.rd_mini.NoBtnMouseOn = Nothing
        Me.rd_mini.NoBtnNormal = Nothing
        Me.rd_mini.Size = New System.Drawing.Size(79, 17)
        Me.rd_mini.TabIndex = 170
        Me.rd_mini.TabStop = True
        Me.rd_mini.Text = "Low quality"
        Me.rd_mini.UnCheckRadioBtn = Nothing
        Me.rd_mini.UseVisualStyleBackColor = True
        Me.rd_mini.YesBtnDisabled = Nothing
        Me.rd_mini.YesBtnMouseDown = Nothing
        Me.rd_mini.YesBtnMouseOn = Nothing
        Me.rd_mini.YesBtnNormal = Nothing
        '
        'rd_best
        '
        Me.rd_best.AutoSize = True
        Me.rd_best.Checked = True
        Me.rd_best.checkRadioBtn = Nothing
        Me.rd_best.Location = New System.Drawing.Point(76, 8)
        Me.rd_best.Name = "rd_best"
        Me.rd_best.NoBtnDisabled = Nothing
        Me.rd_best.NoBtnMouseDown = Nothing
        Me.rd_best.NoBtnMouseOn = Nothing
        Me.rd_best.NoBtnNormal = Nothing
        Me.rd_best.Size = New System.Drawing.Size(81, 17)
        Me.rd_best.TabIndex = 168
        Me.rd_best.TabStop = True
        Me.rd_best.Text = "Best quality"
        Me.rd_best.UnCheckRadioBtn = Nothing
        Me.rd_best.UseVisualStyleBackColor = True
        Me.rd_best.YesBtnDisabled = Nothing
        Me.rd_best.YesBtnMouseDown = Nothing
        Me.rd_best.YesBtnMouseOn = Nothing
        Me.rd_best.YesBtnNormal = Nothing
        '
        'Lab_Resolution_
        '
        Me.Lab_Resolution_.AutoSize = True
        Me.Lab_Resolution_.Location = New System.Drawing.Point(134, 113)
        Me.Lab_Resolution_.Name = "Lab_Resolution_"
        Me.Lab_Resolution_.Size = New System.Drawing.Size(11, 17)
        Me.Lab_Resolution_.TabIndex = 167
        Me.Lab_Resolution_.Text = "x"
        '
        'pic_Resolution_lock
        '
        Me.pic_Resolution_lock.BackColor = System.Drawing.Color.Turquoise
        Me.pic_Resolution_lock.Location = New System.Drawing.Point(372, 8)
        Me.pic_Resolution_lock.Name = "pic_Resolution_lock"
        Me.pic_Resolution_lock.Size = New System.Drawing.Size(16, 36)
        Me.pic_Resolution_lock.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_Resolution_lock.TabIndex = 166
        Me.pic_Resolution_lock.TabStop = False
        '
        'txt_Resolution_y
        '
        Me.txt_Resolution_y.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Resolution_y.Location = New System.Drawing.Point(151, 109)
        Me.txt_Resolution_y.MaxLength = 4
        Me.txt_Resolution_y.Multiline = True
        Me.txt_Resolution_y.Name = "txt_Resolution_y"
        Me.txt_Resolution_y.Size = New System.Drawing.Size(53, 21)
        Me.txt_Resolution_y.TabIndex = 165
        Me.txt_Resolution_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Resolution_x
        '
        Me.txt_Resolution_x.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Resolution_x.Location = New System.Drawing.Point(83, 109)
        Me.txt_Resolution_x.MaxLength = 4
        Me.txt_Resolution_x.Multiline = True
        Me.txt_Resolution_x.Name = "txt_Resolution_x"
        Me.txt_Resolution_x.Size = New System.Drawing.Size(45, 21)
        Me.txt_Resolution_x.TabIndex = 165
        Me.txt_Resolution_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Cmb_Resolution
        '
        Me.Cmb_Resolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Resolution.FormattingEnabled = True
        Me.Cmb_Resolution.Location = New System.Drawing.Point(83, 50)
        Me.Cmb_Resolution.Name = "Cmb_Resolution"
        Me.Cmb_Resolution.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_Resolution.TabIndex = 161
        '
        'Lab_Resolution
        '
        Me.Lab_Resolution.AutoSize = True
        Me.Lab_Resolution.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Resolution.Location = New System.Drawing.Point(3, 54)
        Me.Lab_Resolution.Name = "Lab_Resolution"
        Me.Lab_Resolution.Size = New System.Drawing.Size(60, 17)
        Me.Lab_Resolution.TabIndex = 157
        Me.Lab_Resolution.Text = "Resolution:"
        '
        'Cmb_VideoBitrate
        '
        Me.Cmb_VideoBitrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_VideoBitrate.FormattingEnabled = True
        Me.Cmb_VideoBitrate.Location = New System.Drawing.Point(278, 83)
        Me.Cmb_VideoBitrate.Name = "Cmb_VideoBitrate"
        Me.Cmb_VideoBitrate.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_VideoBitrate.TabIndex = 164
        '
        'Lab_FrameRate
        '
        Me.Lab_FrameRate.AutoSize = True
        Me.Lab_FrameRate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_FrameRate.Location = New System.Drawing.Point(210, 57)
        Me.Lab_FrameRate.Name = "Lab_FrameRate"
        Me.Lab_FrameRate.Size = New System.Drawing.Size(66, 17)
        Me.Lab_FrameRate.TabIndex = 159
        Me.Lab_FrameRate.Text = "Frame Rate:"
        '
        'Lab_VideoBitrate
        '
        Me.Lab_VideoBitrate.AutoSize = True
        Me.Lab_VideoBitrate.BackColor = System.Drawing.Color.Transparent
        Me.Lab_VideoBitrate.Location = New System.Drawing.Point(210, 87)
        Me.Lab_VideoBitrate.Name = "Lab_VideoBitrate"
        Me.Lab_VideoBitrate.Size = New System.Drawing.Size(42, 17)
        Me.Lab_VideoBitrate.TabIndex = 160
        Me.Lab_VideoBitrate.Text = "Bitrate:"
        '
        'Cmb_FrameRate
        '
        Me.Cmb_FrameRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_FrameRate.FormattingEnabled = True
        Me.Cmb_FrameRate.Location = New System.Drawing.Point(278, 55)
        Me.Cmb_FrameRate.Name = "Cmb_FrameRate"
        Me.Cmb_FrameRate.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_FrameRate.TabIndex = 163
        '
        'Cmb_VideoEncoder
        '
        Me.Cmb_VideoEncoder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_VideoEncoder.FormattingEnabled = True
        Me.Cmb_VideoEncoder.Location = New System.Drawing.Point(83, 82)
        Me.Cmb_VideoEncoder.Name = "Cmb_VideoEncoder"
        Me.Cmb_VideoEncoder.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_VideoEncoder.TabIndex = 162
        '
        'FrmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(535, 403)
        Me.Controls.Add(Me.Pan_Video)
        Me.Controls.Add(Me.Pan_Audio)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_Default)
        Me.Controls.Add(Me.WelvalixImageList1)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.WelvalixImageList1, 0)
        Me.Controls.SetChildIndex(Me.Btn_Default, 0)
        Me.Controls.SetChildIndex(Me.Btn_Cancel, 0)
        Me.Controls.SetChildIndex(Me.Pan_Audio, 0)
        Me.Controls.SetChildIndex(Me.Pan_Video, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Default, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Audio.ResumeLayout(False)
        Me.Pan_Video.ResumeLayout(False)
        Me.Pan_Video.PerformLayout()
        CType(Me.pic_Resolution_lock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Btn_Ok As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents WelvalixImageList1 As WELVALIX.Controls.WELVALIXImageList
    Private WithEvents tip_pic_lock As System.Windows.Forms.ToolTip
    Friend WithEvents Btn_Default As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Cancel As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Pan_Audio As System.Windows.Forms.Panel
    Private WithEvents Cmb_AudioEncoder As System.Windows.Forms.ComboBox
    Private WithEvents Lab_AudioEncoder As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Cmb_AudioChannel As System.Windows.Forms.ComboBox
    Private WithEvents Lab_SampleRate As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Cmb_AudioBitrate As System.Windows.Forms.ComboBox
    Private WithEvents Lab_AudioBitrate As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Cmb_SampleRate As System.Windows.Forms.ComboBox
    Private WithEvents Lab_AudioChannel As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Pan_Video As System.Windows.Forms.Panel
    Private WithEvents Lab_Resolution_ As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents pic_Resolution_lock As System.Windows.Forms.PictureBox
    Private WithEvents txt_Resolution_y As System.Windows.Forms.TextBox
    Private WithEvents txt_Resolution_x As System.Windows.Forms.TextBox
    Private WithEvents Cmb_Resolution As System.Windows.Forms.ComboBox
    Private WithEvents Lab_Resolution As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Cmb_VideoBitrate As System.Windows.Forms.ComboBox
    Private WithEvents Lab_VideoEncoder As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Lab_FrameRate As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Lab_VideoBitrate As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Cmb_FrameRate As System.Windows.Forms.ComboBox
    Private WithEvents Cmb_VideoEncoder As System.Windows.Forms.ComboBox
    Friend WithEvents rd_best As WELVALIX.Controls.WELVALIXRadioButton
    Friend WithEvents rd_mini As WELVALIX.Controls.WELVALIXRadioButton
    Friend WithEvents rd_optimal As WELVALIX.Controls.WELVALIXRadioButton

End Class
