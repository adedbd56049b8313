Imports WELVALIX.Controls

Partial Class FrmEditVideo
    Inherits CustControls.FormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim WELVALIXImageButton1_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton14_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton15_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton16_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton17_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton18_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton20_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton21_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton22_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton23_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton24_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton25_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton26_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton27_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton28_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton29_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton30_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton31_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton32_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton33_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton34_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton35_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton36_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton37_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton3_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton5_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton6_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton7_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton16_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton17_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton18_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton19_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton20_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton21_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton22_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton23_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton24_ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim WELVALIXImageButton38_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Me.Pan_Original = New WELVALIX.Controls.DoubleBufferedPanel
        Me.Pan_Output = New System.Windows.Forms.Panel
        Me.pic_playaudio = New System.Windows.Forms.PictureBox
        Me.Pan_TabCrop = New System.Windows.Forms.Panel
        Me.LabZoom = New WELVALIX.Controls.WELVALIXLabel
        Me.LabLeft = New WELVALIX.Controls.WELVALIXLabel
        Me.LabRight = New WELVALIX.Controls.WELVALIXLabel
        Me.LabTop = New WELVALIX.Controls.WELVALIXLabel
        Me.LabBottom = New WELVALIX.Controls.WELVALIXLabel
        Me.Btn_CropReset = New WELVALIX.Controls.WELVALIXImageButton
        Me.Cmb_ViewTypes = New System.Windows.Forms.ComboBox
        Me.Num_Bottom = New System.Windows.Forms.NumericUpDown
        Me.Num_Top = New System.Windows.Forms.NumericUpDown
        Me.Num_Right = New System.Windows.Forms.NumericUpDown
        Me.Num_Left = New System.Windows.Forms.NumericUpDown
        Me.BtnMin = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton
        Me.LabTitle = New WELVALIX.Controls.WELVALIXLabel
        Me.Pan_TabEffect = New System.Windows.Forms.Panel
        Me.Track_EffectSaturation = New WELVALIX.Controls.PlayProgressBar
        Me.Track_EffectContrast = New WELVALIX.Controls.PlayProgressBar
        Me.Track_EffectBright = New WELVALIX.Controls.PlayProgressBar
        Me.Btn_EffectReset = New WELVALIX.Controls.WELVALIXImageButton
        Me.LabEffect = New WELVALIX.Controls.WELVALIXLabel
        Me.LabBright = New WELVALIX.Controls.WELVALIXLabel
        Me.LabContrast = New WELVALIX.Controls.WELVALIXLabel
        Me.LabSaturation = New WELVALIX.Controls.WELVALIXLabel
        Me.Cmb_Effect = New System.Windows.Forms.ComboBox
        Me.Pan_Tab3DEffect = New System.Windows.Forms.Panel
        Me.Track_EffectDepth = New WELVALIX.Controls.PlayProgressBar
        Me.Cmb_Effect_3d = New WELVALIX.Controls.WELVALIXCombobox
        Me.Btn_effectReset3D = New WELVALIX.Controls.WELVALIXImageButton
        Me.LabEffect_3d = New WELVALIX.Controls.WELVALIXLabel
        Me.LabDepth = New WELVALIX.Controls.WELVALIXLabel
        Me.Pan_TabAudioEffect = New System.Windows.Forms.Panel
        Me.Track_VolumeFadeOut = New WELVALIX.Controls.PlayProgressBar
        Me.Track_VolumeFadeIn = New WELVALIX.Controls.PlayProgressBar
        Me.Track_Volume = New WELVALIX.Controls.PlayProgressBar
        Me.LabShowFadeIn = New WELVALIX.Controls.WELVALIXLabel
        Me.LabShowFadeOut = New WELVALIX.Controls.WELVALIXLabel
        Me.LabVolumeFadeOut = New WELVALIX.Controls.WELVALIXLabel
        Me.LabVolumeFadeIn = New WELVALIX.Controls.WELVALIXLabel
        Me.LabVolumeValue = New WELVALIX.Controls.WELVALIXLabel
        Me.LabVolume = New WELVALIX.Controls.WELVALIXLabel
        Me.Btn_SetFadeInDown = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_SetFadeInUp = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_subVol = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_addVol = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_SetFadeOutDown = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_SetFadeOutUp = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_audioReset = New WELVALIX.Controls.WELVALIXImageButton
        Me.Pic_ShowFadeOut = New System.Windows.Forms.PictureBox
        Me.Pic_ShowFadeIn = New System.Windows.Forms.PictureBox
        Me.Pan_TabWatermark = New System.Windows.Forms.Panel
        Me.rb_TextType = New WELVALIX.Controls.WELVALIXRadioButton
        Me.rb_ImageType = New WELVALIX.Controls.WELVALIXRadioButton
        Me.rb_None = New WELVALIX.Controls.WELVALIXRadioButton
        Me.Track_Transparency = New WELVALIX.Controls.PlayProgressBar
        Me.LabTransparencyNum = New WELVALIX.Controls.WELVALIXLabel
        Me.LabTransparency = New WELVALIX.Controls.WELVALIXLabel
        Me.Btn_Applytoall = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_AntiClockwiseWatermark = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_HorizontalWatermark = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_ClockwiseWatermark = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_VerticalWatermark = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_ImageWater = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_WaterFont = New WELVALIX.Controls.WELVALIXImageButton
        Me.Txt_Water = New System.Windows.Forms.TextBox
        Me.Pan_TabTransition = New System.Windows.Forms.Panel
        Me.Track_TranFadeOut = New WELVALIX.Controls.PlayProgressBar
        Me.Track_TranFadeIn = New WELVALIX.Controls.PlayProgressBar
        Me.Btn_TranSetFadeInDown = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TranSetFadeInUp = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TranSetFadeOutDown = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TranSetFadeOutUp = New WELVALIX.Controls.WELVALIXImageButton
        Me.btn_TranReset = New WELVALIX.Controls.WELVALIXImageButton
        Me.LabTranShowFadeOut = New WELVALIX.Controls.WELVALIXLabel
        Me.LabTranShowFadeIn = New WELVALIX.Controls.WELVALIXLabel
        Me.LabTranFadeIn = New WELVALIX.Controls.WELVALIXLabel
        Me.LabTranFadeOut = New WELVALIX.Controls.WELVALIXLabel
        Me.Pic_TranShowFadeOut = New System.Windows.Forms.PictureBox
        Me.Pic_TranShowFadeIn = New System.Windows.Forms.PictureBox
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Pause = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Play = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Stop = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_HorizontalVideo = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_VerticalVideo = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_ClockwiseVideo = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_AntiClockwiseVideo = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TabTransition = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TabCrop = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TabEffect = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_TabWatermark = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Tab3DEffect = New WELVALIX.Controls.WELVALIXImageButton
        Me.IMG_Glasses = New WELVALIX.Controls.WELVALIXImageList
        Me.Timer_Start = New System.Windows.Forms.Timer(Me.components)
        Me.LabPlayerTime = New WELVALIX.Controls.WELVALIXLabel
        Me.play_Bar = New WELVALIX.Controls.PlayProgressBar
        Me.Btn_TabAudioEffect = New WELVALIX.Controls.WELVALIXImageButton
        Me.ImgPList = New AVCHDConverter.ImagePreviewList
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.pic_playaudio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_TabCrop.SuspendLayout()
        CType(Me.Btn_CropReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_Bottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_Top, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_TabEffect.SuspendLayout()
        CType(Me.Btn_EffectReset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Tab3DEffect.SuspendLayout()
        CType(Me.Btn_effectReset3D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_TabAudioEffect.SuspendLayout()
        CType(Me.Btn_SetFadeInDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetFadeInUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_subVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_addVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetFadeOutDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetFadeOutUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_audioReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ShowFadeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ShowFadeIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_TabWatermark.SuspendLayout()
        CType(Me.Btn_Applytoall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_AntiClockwiseWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_HorizontalWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_ClockwiseWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_VerticalWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_ImageWater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_WaterFont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_TabTransition.SuspendLayout()
        CType(Me.Btn_TranSetFadeInDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TranSetFadeInUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TranSetFadeOutDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TranSetFadeOutUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_TranReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_TranShowFadeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_TranShowFadeIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Pause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Play, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_HorizontalVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_VerticalVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_ClockwiseVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_AntiClockwiseVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TabTransition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TabCrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TabEffect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TabWatermark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Tab3DEffect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_TabAudioEffect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Visible = False
        '
        'btn_min
        '
        Me.btn_min.Visible = False
        '
        'Pan_Original
        '
        Me.Pan_Original.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Original.Location = New System.Drawing.Point(169, 44)
        Me.Pan_Original.Name = "Pan_Original"
        Me.Pan_Original.Size = New System.Drawing.Size(270, 70)
        Me.Pan_Original.TabIndex = 172
        '
        'Pan_Output
        '
        Me.Pan_Output.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Output.Location = New System.Drawing.Point(438, 44)
        Me.Pan_Output.Name = "Pan_Output"
        Me.Pan_Output.Size = New System.Drawing.Size(323, 70)
        Me.Pan_Output.TabIndex = 173
        '
        'pic_playaudio
        '
        Me.pic_playaudio.BackColor = System.Drawing.Color.Transparent
        Me.pic_playaudio.Location = New System.Drawing.Point(12, 75)
        Me.pic_playaudio.Name = "pic_playaudio"
        Me.pic_playaudio.Size = New System.Drawing.Size(50, 23)
        Me.pic_playaudio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_playaudio.TabIndex = 189
        Me.pic_playaudio.TabStop = False
        Me.pic_playaudio.Visible = False
        '
        'Pan_TabCrop
        '
        Me.Pan_TabCrop.BackColor = System.Drawing.Color.Transparent
        Me.Pan_TabCrop.Controls.Add(Me.LabZoom)
        Me.Pan_TabCrop.Controls.Add(Me.LabLeft)
        Me.Pan_TabCrop.Controls.Add(Me.LabRight)
        Me.Pan_TabCrop.Controls.Add(Me.LabTop)
        Me.Pan_TabCrop.Controls.Add(Me.LabBottom)
        Me.Pan_TabCrop.Controls.Add(Me.Btn_CropReset)
        Me.Pan_TabCrop.Controls.Add(Me.Cmb_ViewTypes)
        Me.Pan_TabCrop.Controls.Add(Me.Num_Bottom)
        Me.Pan_TabCrop.Controls.Add(Me.Num_Top)
        Me.Pan_TabCrop.Controls.Add(Me.Num_Right)
        Me.Pan_TabCrop.Controls.Add(Me.Num_Left)
        Me.Pan_TabCrop.Location = New System.Drawing.Point(155, 134)
        Me.Pan_TabCrop.Name = "Pan_TabCrop"
        Me.Pan_TabCrop.Size = New System.Drawing.Size(643, 69)
        Me.Pan_TabCrop.TabIndex = 190
        '
        'LabZoom
        '
        Me.LabZoom.Location = New System.Drawing.Point(7, 43)
        Me.LabZoom.Name = "LabZoom"
        Me.LabZoom.Size = New System.Drawing.Size(41, 13)
        Me.LabZoom.TabIndex = 235
        Me.LabZoom.Text = "Zoom"
        '
        'LabLeft
        '
        Me.LabLeft.Location = New System.Drawing.Point(4, 10)
        Me.LabLeft.Name = "LabLeft"
        Me.LabLeft.Size = New System.Drawing.Size(44, 13)
        Me.LabLeft.TabIndex = 234
        Me.LabLeft.Text = "Left"
        '
        'LabRight
        '
        Me.LabRight.Location = New System.Drawing.Point(153, 10)
        Me.LabRight.Name = "LabRight"
        Me.LabRight.Size = New System.Drawing.Size(44, 13)
        Me.LabRight.TabIndex = 233
        Me.LabRight.Text = "Right"
        '
        'LabTop
        '
        Me.LabTop.Location = New System.Drawing.Point(289, 15)
        Me.LabTop.Name = "LabTop"
        Me.LabTop.Size = New System.Drawing.Size(57, 13)
        Me.LabTop.TabIndex = 232
        Me.LabTop.Text = "Top"
        '
        'LabBottom
        '
        Me.LabBottom.Location = New System.Drawing.Point(471, 10)
        Me.LabBottom.Name = "LabBottom"
        Me.LabBottom.Size = New System.Drawing.Size(57, 13)
        Me.LabBottom.TabIndex = 231
        Me.LabBottom.Text = "Bottom"
        '
        'Btn_CropReset
        '
        Me.Btn_CropReset.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton1_ImageType.DisableImage = Nothing
        WELVALIXImageButton1_ImageType.DownImage = Nothing
        WELVALIXImageButton1_ImageType.HoverImage = Nothing
        WELVALIXImageButton1_ImageType.NormalImage = Nothing
        WELVALIXImageButton1_ImageType.UpImage = Nothing
        Me.Btn_CropReset.BackControlImage = WELVALIXImageButton1_ImageType
        Me.Btn_CropReset.ButtonState = Nothing
        Me.Btn_CropReset.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_CropReset.DisabledImage = Nothing
        Me.Btn_CropReset.DownImage = Nothing
        Me.Btn_CropReset.HoverImage = Nothing
        Me.Btn_CropReset.Location = New System.Drawing.Point(563, 35)
        Me.Btn_CropReset.Name = "Btn_CropReset"
        Me.Btn_CropReset.NormalImage = Nothing
        Me.Btn_CropReset.Size = New System.Drawing.Size(43, 26)
        Me.Btn_CropReset.TabIndex = 230
        Me.Btn_CropReset.TabStop = False
        Me.Btn_CropReset.UpImage = Nothing
        '
        'Cmb_ViewTypes
        '
        Me.Cmb_ViewTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_ViewTypes.FormattingEnabled = True
        Me.Cmb_ViewTypes.Items.AddRange(New Object() {"Original", "Full", "16:9", "4:3"})
        Me.Cmb_ViewTypes.Location = New System.Drawing.Point(49, 40)
        Me.Cmb_ViewTypes.Name = "Cmb_ViewTypes"
        Me.Cmb_ViewTypes.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_ViewTypes.TabIndex = 172
        '
        'Num_Bottom
        '
        Me.Num_Bottom.Location = New System.Drawing.Point(534, 8)
        Me.Num_Bottom.Name = "Num_Bottom"
        Me.Num_Bottom.Size = New System.Drawing.Size(84, _minWidthHeight)
        Me.Num_Bottom.TabIndex = 171
        '
        'Num_Top
        '
        Me.Num_Top.Location = New System.Drawing.Point(352, 8)
        Me.Num_Top.Name = "Num_Top"
        Me.Num_Top.Size = New System.Drawing.Size(69, _minWidthHeight)
        Me.Num_Top.TabIndex = 170
        '
        'Num_Right
        '
        Me.Num_Right.Location = New System.Drawing.Point(203, 8)
        Me.Num_Right.Name = "Num_Right"
        Me.Num_Right.Size = New System.Drawing.Size(70, _minWidthHeight)
        Me.Num_Right.TabIndex = 169
        '
        'Num_Left
        '
        Me.Num_Left.Location = New System.Drawing.Point(49, 8)
        Me.Num_Left.Name = "Num_Left"
        Me.Num_Left.Size = New System.Drawing.Size(76, _minWidthHeight)
        Me.Num_Left.TabIndex = 168
        '
        'BtnMin
        '
        Me.BtnMin.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton14_ImageType.DisableImage = Nothing
        WELVALIXImageButton14_ImageType.DownImage = Nothing
        WELVALIXImageButton14_ImageType.HoverImage = Nothing
        WELVALIXImageButton14_ImageType.NormalImage = Nothing
        WELVALIXImageButton14_ImageType.UpImage = Nothing
        Me.BtnMin.BackControlImage = WELVALIXImageButton14_ImageType
        Me.BtnMin.ButtonState = Nothing
        Me.BtnMin.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnMin.DisabledImage = Nothing
        Me.BtnMin.DownImage = Nothing
        Me.BtnMin.HoverImage = Nothing
        Me.BtnMin.Location = New System.Drawing.Point(733, 12)
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.NormalImage = Nothing
        Me.BtnMin.Size = New System.Drawing.Size(65, 26)
        Me.BtnMin.TabIndex = 193
        Me.BtnMin.TabStop = False
        Me.BtnMin.UpImage = Nothing
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton15_ImageType.DisableImage = Nothing
        WELVALIXImageButton15_ImageType.DownImage = Nothing
        WELVALIXImageButton15_ImageType.HoverImage = Nothing
        WELVALIXImageButton15_ImageType.NormalImage = Nothing
        WELVALIXImageButton15_ImageType.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = WELVALIXImageButton15_ImageType
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(804, 12)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 192
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'LabTitle
        '
        Me.LabTitle.AutoSize = True
        Me.LabTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabTitle.Location = New System.Drawing.Point(140, 18)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(27, 17)
        Me.LabTitle.TabIndex = 221
        Me.LabTitle.Text = "Title"
        '
        'Pan_TabEffect
        '
        Me.Pan_TabEffect.BackColor = System.Drawing.Color.Transparent
        Me.Pan_TabEffect.Controls.Add(Me.Track_EffectSaturation)
        Me.Pan_TabEffect.Controls.Add(Me.Track_EffectContrast)
        Me.Pan_TabEffect.Controls.Add(Me.Track_EffectBright)
        Me.Pan_TabEffect.Controls.Add(Me.Btn_EffectReset)
        Me.Pan_TabEffect.Controls.Add(Me.LabEffect)
        Me.Pan_TabEffect.Controls.Add(Me.LabBright)
        Me.Pan_TabEffect.Controls.Add(Me.LabContrast)
        Me.Pan_TabEffect.Controls.Add(Me.LabSaturation)
        Me.Pan_TabEffect.Controls.Add(Me.Cmb_Effect)
        Me.Pan_TabEffect.Location = New System.Drawing.Point(155, 220)
        Me.Pan_TabEffect.Name = "Pan_TabEffect"
        Me.Pan_TabEffect.Size = New System.Drawing.Size(643, 80)
        Me.Pan_TabEffect.TabIndex = 222
        Me.Pan_TabEffect.Visible = False
        '
        'Track_EffectSaturation
        '
        Me.Track_EffectSaturation.AlwayChangeValue = True
        Me.Track_EffectSaturation.AlwayShowProgressBtn = True
        Me.Track_EffectSaturation.BackColor = System.Drawing.Color.Blue
        Me.Track_EffectSaturation.CanChangeProgressByMouse = True
        Me.Track_EffectSaturation.ElementOffset_X = 8
        Me.Track_EffectSaturation.ForeColor = System.Drawing.Color.Transparent
        Me.Track_EffectSaturation.ForeImage = Nothing
        Me.Track_EffectSaturation.Location = New System.Drawing.Point(410, 14)
        Me.Track_EffectSaturation.MaxValue = CType(100, Long)
        Me.Track_EffectSaturation.Name = "Track_EffectSaturation"
        Me.Track_EffectSaturation.ProgressBackImage = Nothing
        Me.Track_EffectSaturation.ProgressHeight = 3
        Me.Track_EffectSaturation.ProgressWidth = 93
        Me.Track_EffectSaturation.Size = New System.Drawing.Size(109, 17)
        Me.Track_EffectSaturation.TabIndex = 245
        Me.Track_EffectSaturation.Value = CType(0, Long)
        Me.Track_EffectSaturation.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_EffectSaturation.ValueBtnImage = Nothing
        Me.Track_EffectSaturation.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_EffectSaturation.ValueImageBtnDefault = Nothing
        Me.Track_EffectSaturation.ValueImageBtnDisabled = Nothing
        Me.Track_EffectSaturation.ValueImageBtnDown = Nothing
        Me.Track_EffectSaturation.ValueImageBtnOn = Nothing
        '
        'Track_EffectContrast
        '
        Me.Track_EffectContrast.AlwayChangeValue = True
        Me.Track_EffectContrast.AlwayShowProgressBtn = True
        Me.Track_EffectContrast.BackColor = System.Drawing.Color.Blue
        Me.Track_EffectContrast.CanChangeProgressByMouse = True
        Me.Track_EffectContrast.ElementOffset_X = 8
        Me.Track_EffectContrast.ForeColor = System.Drawing.Color.Transparent
        Me.Track_EffectContrast.ForeImage = Nothing
        Me.Track_EffectContrast.Location = New System.Drawing.Point(237, 14)
        Me.Track_EffectContrast.MaxValue = CType(100, Long)
        Me.Track_EffectContrast.Name = "Track_EffectContrast"
        Me.Track_EffectContrast.ProgressBackImage = Nothing
        Me.Track_EffectContrast.ProgressHeight = 3
        Me.Track_EffectContrast.ProgressWidth = 93
        Me.Track_EffectContrast.Size = New System.Drawing.Size(109, 17)
        Me.Track_EffectContrast.TabIndex = 244
        Me.Track_EffectContrast.Value = CType(0, Long)
        Me.Track_EffectContrast.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_EffectContrast.ValueBtnImage = Nothing
        Me.Track_EffectContrast.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_EffectContrast.ValueImageBtnDefault = Nothing
        Me.Track_EffectContrast.ValueImageBtnDisabled = Nothing
        Me.Track_EffectContrast.ValueImageBtnDown = Nothing
        Me.Track_EffectContrast.ValueImageBtnOn = Nothing
        '
        'Track_EffectBright
        '
        Me.Track_EffectBright.AlwayChangeValue = True
        Me.Track_EffectBright.AlwayShowProgressBtn = True
        Me.Track_EffectBright.BackColor = System.Drawing.Color.Blue
        Me.Track_EffectBright.CanChangeProgressByMouse = True
        Me.Track_EffectBright.ElementOffset_X = 8
        Me.Track_EffectBright.ForeColor = System.Drawing.Color.Transparent
        Me.Track_EffectBright.ForeImage = Nothing
        Me.Track_EffectBright.Location = New System.Drawing.Point(61, 14)
        Me.Track_EffectBright.MaxValue = CType(100, Long)
        Me.Track_EffectBright.Name = "Track_EffectBright"
        Me.Track_EffectBright.ProgressBackImage = Nothing
        Me.Track_EffectBright.ProgressHeight = 3
        Me.Track_EffectBright.ProgressWidth = 93
        Me.Track_EffectBright.Size = New System.Drawing.Size(109, 17)
        Me.Track_EffectBright.TabIndex = 243
        Me.Track_EffectBright.Value = CType(0, Long)
        Me.Track_EffectBright.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_EffectBright.ValueBtnImage = Nothing
        Me.Track_EffectBright.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_EffectBright.ValueImageBtnDefault = Nothing
        Me.Track_EffectBright.ValueImageBtnDisabled = Nothing
        Me.Track_EffectBright.ValueImageBtnDown = Nothing
        Me.Track_EffectBright.ValueImageBtnOn = Nothing
        '
        'Btn_EffectReset
        '
        Me.Btn_EffectReset.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton16_ImageType.DisableImage = Nothing
        WELVALIXImageButton16_ImageType.DownImage = Nothing
        WELVALIXImageButton16_ImageType.HoverImage = Nothing
        WELVALIXImageButton16_ImageType.NormalImage = Nothing
        WELVALIXImageButton16_ImageType.UpImage = Nothing
        Me.Btn_EffectReset.BackControlImage = WELVALIXImageButton16_ImageType
        Me.Btn_EffectReset.ButtonState = Nothing
        Me.Btn_EffectReset.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_EffectReset.DisabledImage = Nothing
        Me.Btn_EffectReset.DownImage = Nothing
        Me.Btn_EffectReset.HoverImage = Nothing
        Me.Btn_EffectReset.Location = New System.Drawing.Point(563, 26)
        Me.Btn_EffectReset.Name = "Btn_EffectReset"
        Me.Btn_EffectReset.NormalImage = Nothing
        Me.Btn_EffectReset.Size = New System.Drawing.Size(43, 26)
        Me.Btn_EffectReset.TabIndex = 229
        Me.Btn_EffectReset.TabStop = False
        Me.Btn_EffectReset.UpImage = Nothing
        '
        'LabEffect
        '
        Me.LabEffect.Location = New System.Drawing.Point(14, 50)
        Me.LabEffect.Name = "LabEffect"
        Me.LabEffect.Size = New System.Drawing.Size(57, 13)
        Me.LabEffect.TabIndex = 212
        Me.LabEffect.Text = "Effect:"
        '
        'LabBright
        '
        Me.LabBright.Location = New System.Drawing.Point(14, 14)
        Me.LabBright.Name = "LabBright"
        Me.LabBright.Size = New System.Drawing.Size(57, 13)
        Me.LabBright.TabIndex = 211
        Me.LabBright.Text = "Bright"
        '
        'LabContrast
        '
        Me.LabContrast.Location = New System.Drawing.Point(179, 14)
        Me.LabContrast.Name = "LabContrast"
        Me.LabContrast.Size = New System.Drawing.Size(57, 13)
        Me.LabContrast.TabIndex = 210
        Me.LabContrast.Text = "Contrast"
        '
        'LabSaturation
        '
        Me.LabSaturation.Location = New System.Drawing.Point(347, 14)
        Me.LabSaturation.Name = "LabSaturation"
        Me.LabSaturation.Size = New System.Drawing.Size(57, 13)
        Me.LabSaturation.TabIndex = 209
        Me.LabSaturation.Text = "Saturation"
        '
        'Cmb_Effect
        '
        Me.Cmb_Effect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Effect.FormattingEnabled = True
        Me.Cmb_Effect.Items.AddRange(New Object() {"No Effect", "Gray", "Emboss", "Old film"})
        Me.Cmb_Effect.Location = New System.Drawing.Point(91, 47)
        Me.Cmb_Effect.Name = "Cmb_Effect"
        Me.Cmb_Effect.Size = New System.Drawing.Size(121, 21)
        Me.Cmb_Effect.TabIndex = 177
        '
        'Pan_Tab3DEffect
        '
        Me.Pan_Tab3DEffect.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Tab3DEffect.Controls.Add(Me.Track_EffectDepth)
        Me.Pan_Tab3DEffect.Controls.Add(Me.Cmb_Effect_3d)
        Me.Pan_Tab3DEffect.Controls.Add(Me.Btn_effectReset3D)
        Me.Pan_Tab3DEffect.Controls.Add(Me.LabEffect_3d)
        Me.Pan_Tab3DEffect.Controls.Add(Me.LabDepth)
        Me.Pan_Tab3DEffect.Location = New System.Drawing.Point(155, 320)
        Me.Pan_Tab3DEffect.Name = "Pan_Tab3DEffect"
        Me.Pan_Tab3DEffect.Size = New System.Drawing.Size(643, 67)
        Me.Pan_Tab3DEffect.TabIndex = 223
        Me.Pan_Tab3DEffect.Visible = False
        '
        'Track_EffectDepth
        '
        Me.Track_EffectDepth.AlwayChangeValue = True
        Me.Track_EffectDepth.AlwayShowProgressBtn = True
        Me.Track_EffectDepth.BackColor = System.Drawing.Color.Blue
        Me.Track_EffectDepth.CanChangeProgressByMouse = True
        Me.Track_EffectDepth.ElementOffset_X = 8
        Me.Track_EffectDepth.ForeColor = System.Drawing.Color.Transparent
        Me.Track_EffectDepth.ForeImage = Nothing
        Me.Track_EffectDepth.Location = New System.Drawing.Point(321, 17)
        Me.Track_EffectDepth.MaxValue = CType(100, Long)
        Me.Track_EffectDepth.Name = "Track_EffectDepth"
        Me.Track_EffectDepth.ProgressBackImage = Nothing
        Me.Track_EffectDepth.ProgressHeight = 3
        Me.Track_EffectDepth.ProgressWidth = 93
        Me.Track_EffectDepth.Size = New System.Drawing.Size(109, 17)
        Me.Track_EffectDepth.TabIndex = 246
        Me.Track_EffectDepth.Value = CType(0, Long)
        Me.Track_EffectDepth.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_EffectDepth.ValueBtnImage = Nothing
        Me.Track_EffectDepth.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_EffectDepth.ValueImageBtnDefault = Nothing
        Me.Track_EffectDepth.ValueImageBtnDisabled = Nothing
        Me.Track_EffectDepth.ValueImageBtnDown = Nothing
        Me.Track_EffectDepth.ValueImageBtnOn = Nothing
        '
        'Cmb_Effect_3d
        '
        Me.Cmb_Effect_3d.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.Cmb_Effect_3d.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_Effect_3d.FormattingEnabled = True
        Me.Cmb_Effect_3d.Greenred = Nothing
        Me.Cmb_Effect_3d.HeaderBorderColor = System.Drawing.Color.FromArgb(CType(CType(135, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Cmb_Effect_3d.Items.AddRange(New Object() {"No Effect", "Gray", "Emboss", "Old film"})
        Me.Cmb_Effect_3d.Location = New System.Drawing.Point(74, 13)
        Me.Cmb_Effect_3d.Name = "Cmb_Effect_3d"
        Me.Cmb_Effect_3d.None = Nothing
        Me.Cmb_Effect_3d.Redblue = Nothing
        Me.Cmb_Effect_3d.SelectedItemColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cmb_Effect_3d.ShowImage = True
        Me.Cmb_Effect_3d.Size = New System.Drawing.Size(122, 21)
        Me.Cmb_Effect_3d.TabIndex = 231
        Me.Cmb_Effect_3d.Yellowblue = Nothing
        '
        'Btn_effectReset3D
        '
        Me.Btn_effectReset3D.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton17_ImageType.DisableImage = Nothing
        WELVALIXImageButton17_ImageType.DownImage = Nothing
        WELVALIXImageButton17_ImageType.HoverImage = Nothing
        WELVALIXImageButton17_ImageType.NormalImage = Nothing
        WELVALIXImageButton17_ImageType.UpImage = Nothing
        Me.Btn_effectReset3D.BackControlImage = WELVALIXImageButton17_ImageType
        Me.Btn_effectReset3D.ButtonState = Nothing
        Me.Btn_effectReset3D.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_effectReset3D.DisabledImage = Nothing
        Me.Btn_effectReset3D.DownImage = Nothing
        Me.Btn_effectReset3D.HoverImage = Nothing
        Me.Btn_effectReset3D.Location = New System.Drawing.Point(563, 18)
        Me.Btn_effectReset3D.Name = "Btn_effectReset3D"
        Me.Btn_effectReset3D.NormalImage = Nothing
        Me.Btn_effectReset3D.Size = New System.Drawing.Size(43, 26)
        Me.Btn_effectReset3D.TabIndex = 230
        Me.Btn_effectReset3D.TabStop = False
        Me.Btn_effectReset3D.UpImage = Nothing
        '
        'LabEffect_3d
        '
        Me.LabEffect_3d.Location = New System.Drawing.Point(11, 16)
        Me.LabEffect_3d.Name = "LabEffect_3d"
        Me.LabEffect_3d.Size = New System.Drawing.Size(57, 13)
        Me.LabEffect_3d.TabIndex = 211
        Me.LabEffect_3d.Text = "3D Effect:"
        '
        'LabDepth
        '
        Me.LabDepth.Location = New System.Drawing.Point(247, 21)
        Me.LabDepth.Name = "LabDepth"
        Me.LabDepth.Size = New System.Drawing.Size(57, 13)
        Me.LabDepth.TabIndex = 210
        Me.LabDepth.Text = "Depth"
        '
        'Pan_TabAudioEffect
        '
        Me.Pan_TabAudioEffect.BackColor = System.Drawing.Color.Transparent
        Me.Pan_TabAudioEffect.Controls.Add(Me.Track_VolumeFadeOut)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Track_VolumeFadeIn)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Track_Volume)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabShowFadeIn)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabShowFadeOut)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabVolumeFadeOut)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabVolumeFadeIn)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabVolumeValue)
        Me.Pan_TabAudioEffect.Controls.Add(Me.LabVolume)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Btn_SetFadeInDown)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Btn_SetFadeInUp)
        Me.Pan_TabAudioEffect.Controls.Add(Me.btn_subVol)
        Me.Pan_TabAudioEffect.Controls.Add(Me.btn_addVol)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Btn_SetFadeOutDown)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Btn_SetFadeOutUp)
        Me.Pan_TabAudioEffect.Controls.Add(Me.btn_audioReset)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Pic_ShowFadeOut)
        Me.Pan_TabAudioEffect.Controls.Add(Me.Pic_ShowFadeIn)
        Me.Pan_TabAudioEffect.Location = New System.Drawing.Point(155, 405)
        Me.Pan_TabAudioEffect.Name = "Pan_TabAudioEffect"
        Me.Pan_TabAudioEffect.Size = New System.Drawing.Size(643, 81)
        Me.Pan_TabAudioEffect.TabIndex = 224
        Me.Pan_TabAudioEffect.Visible = False
        '
        'Track_VolumeFadeOut
        '
        Me.Track_VolumeFadeOut.AlwayChangeValue = True
        Me.Track_VolumeFadeOut.AlwayShowProgressBtn = True
        Me.Track_VolumeFadeOut.BackColor = System.Drawing.Color.Blue
        Me.Track_VolumeFadeOut.CanChangeProgressByMouse = True
        Me.Track_VolumeFadeOut.ElementOffset_X = 8
        Me.Track_VolumeFadeOut.ForeColor = System.Drawing.Color.Transparent
        Me.Track_VolumeFadeOut.ForeImage = Nothing
        Me.Track_VolumeFadeOut.Location = New System.Drawing.Point(436, _minWidthHeight)
        Me.Track_VolumeFadeOut.MaxValue = CType(100, Long)
        Me.Track_VolumeFadeOut.Name = "Track_VolumeFadeOut"
        Me.Track_VolumeFadeOut.ProgressBackImage = Nothing
        Me.Track_VolumeFadeOut.ProgressHeight = 3
        Me.Track_VolumeFadeOut.ProgressWidth = 93
        Me.Track_VolumeFadeOut.Size = New System.Drawing.Size(109, 17)
        Me.Track_VolumeFadeOut.TabIndex = 253
        Me.Track_VolumeFadeOut.Value = CType(0, Long)
        Me.Track_VolumeFadeOut.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_VolumeFadeOut.ValueBtnImage = Nothing
        Me.Track_VolumeFadeOut.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_VolumeFadeOut.ValueImageBtnDefault = Nothing
        Me.Track_VolumeFadeOut.ValueImageBtnDisabled = Nothing
        Me.Track_VolumeFadeOut.ValueImageBtnDown = Nothing
        Me.Track_VolumeFadeOut.ValueImageBtnOn = Nothing
        '
        'Track_VolumeFadeIn
        '
        Me.Track_VolumeFadeIn.AlwayChangeValue = True
        Me.Track_VolumeFadeIn.AlwayShowProgressBtn = True
        Me.Track_VolumeFadeIn.BackColor = System.Drawing.Color.Blue
        Me.Track_VolumeFadeIn.CanChangeProgressByMouse = True
        Me.Track_VolumeFadeIn.ElementOffset_X = 8
        Me.Track_VolumeFadeIn.ForeColor = System.Drawing.Color.Transparent
        Me.Track_VolumeFadeIn.ForeImage = Nothing
        Me.Track_VolumeFadeIn.Location = New System.Drawing.Point(237, 18)
        Me.Track_VolumeFadeIn.MaxValue = CType(100, Long)
        Me.Track_VolumeFadeIn.Name = "Track_VolumeFadeIn"
        Me.Track_VolumeFadeIn.ProgressBackImage = Nothing
        Me.Track_VolumeFadeIn.ProgressHeight = 3
        Me.Track_VolumeFadeIn.ProgressWidth = 93
        Me.Track_VolumeFadeIn.Size = New System.Drawing.Size(109, 17)
        Me.Track_VolumeFadeIn.TabIndex = 252
        Me.Track_VolumeFadeIn.Value = CType(0, Long)
        Me.Track_VolumeFadeIn.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_VolumeFadeIn.ValueBtnImage = Nothing
        Me.Track_VolumeFadeIn.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_VolumeFadeIn.ValueImageBtnDefault = Nothing
        Me.Track_VolumeFadeIn.ValueImageBtnDisabled = Nothing
        Me.Track_VolumeFadeIn.ValueImageBtnDown = Nothing
        Me.Track_VolumeFadeIn.ValueImageBtnOn = Nothing
        '
        'Track_Volume
        '
        Me.Track_Volume.AlwayChangeValue = True
        Me.Track_Volume.AlwayShowProgressBtn = True
        Me.Track_Volume.BackColor = System.Drawing.Color.Blue
        Me.Track_Volume.CanChangeProgressByMouse = True
        Me.Track_Volume.ElementOffset_X = 8
        Me.Track_Volume.ForeColor = System.Drawing.Color.Transparent
        Me.Track_Volume.ForeImage = Nothing
        Me.Track_Volume.Location = New System.Drawing.Point(55, 18)
        Me.Track_Volume.MaxValue = CType(100, Long)
        Me.Track_Volume.Name = "Track_Volume"
        Me.Track_Volume.ProgressBackImage = Nothing
        Me.Track_Volume.ProgressHeight = 3
        Me.Track_Volume.ProgressWidth = 93
        Me.Track_Volume.Size = New System.Drawing.Size(109, 17)
        Me.Track_Volume.TabIndex = 251
        Me.Track_Volume.Value = CType(0, Long)
        Me.Track_Volume.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_Volume.ValueBtnImage = Nothing
        Me.Track_Volume.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_Volume.ValueImageBtnDefault = Nothing
        Me.Track_Volume.ValueImageBtnDisabled = Nothing
        Me.Track_Volume.ValueImageBtnDown = Nothing
        Me.Track_Volume.ValueImageBtnOn = Nothing
        '
        'LabShowFadeIn
        '
        Me.LabShowFadeIn.Location = New System.Drawing.Point(268, 65)
        Me.LabShowFadeIn.Name = "LabShowFadeIn"
        Me.LabShowFadeIn.Size = New System.Drawing.Size(57, 13)
        Me.LabShowFadeIn.TabIndex = 250
        Me.LabShowFadeIn.Text = "ShowFadeIn"
        '
        'LabShowFadeOut
        '
        Me.LabShowFadeOut.Location = New System.Drawing.Point(407, 62)
        Me.LabShowFadeOut.Name = "LabShowFadeOut"
        Me.LabShowFadeOut.Size = New System.Drawing.Size(57, 13)
        Me.LabShowFadeOut.TabIndex = 249
        Me.LabShowFadeOut.Text = "ShowFadeOut"
        '
        'LabVolumeFadeOut
        '
        Me.LabVolumeFadeOut.Location = New System.Drawing.Point(373, 18)
        Me.LabVolumeFadeOut.Name = "LabVolumeFadeOut"
        Me.LabVolumeFadeOut.Size = New System.Drawing.Size(57, 13)
        Me.LabVolumeFadeOut.TabIndex = 248
        Me.LabVolumeFadeOut.Text = "Fade out"
        '
        'LabVolumeFadeIn
        '
        Me.LabVolumeFadeIn.Location = New System.Drawing.Point(194, 18)
        Me.LabVolumeFadeIn.Name = "LabVolumeFadeIn"
        Me.LabVolumeFadeIn.Size = New System.Drawing.Size(57, 13)
        Me.LabVolumeFadeIn.TabIndex = 247
        Me.LabVolumeFadeIn.Text = "Fade in"
        '
        'LabVolumeValue
        '
        Me.LabVolumeValue.Location = New System.Drawing.Point(78, 55)
        Me.LabVolumeValue.Name = "LabVolumeValue"
        Me.LabVolumeValue.Size = New System.Drawing.Size(57, 13)
        Me.LabVolumeValue.TabIndex = 246
        Me.LabVolumeValue.Text = "VolumeValue"
        '
        'LabVolume
        '
        Me.LabVolume.Location = New System.Drawing.Point(7, _minWidthHeight)
        Me.LabVolume.Name = "LabVolume"
        Me.LabVolume.Size = New System.Drawing.Size(57, 13)
        Me.LabVolume.TabIndex = 245
        Me.LabVolume.Text = "Volume"
        '
        'Btn_SetFadeInDown
        '
        Me.Btn_SetFadeInDown.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton18_ImageType.DisableImage = Nothing
        WELVALIXImageButton18_ImageType.DownImage = Nothing
        WELVALIXImageButton18_ImageType.HoverImage = Nothing
        WELVALIXImageButton18_ImageType.NormalImage = Nothing
        WELVALIXImageButton18_ImageType.UpImage = Nothing
        Me.Btn_SetFadeInDown.BackControlImage = WELVALIXImageButton18_ImageType
        Me.Btn_SetFadeInDown.ButtonState = Nothing
        Me.Btn_SetFadeInDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetFadeInDown.DisabledImage = Nothing
        Me.Btn_SetFadeInDown.DownImage = Nothing
        Me.Btn_SetFadeInDown.HoverImage = Nothing
        Me.Btn_SetFadeInDown.Location = New System.Drawing.Point(321, 52)
        Me.Btn_SetFadeInDown.Name = "Btn_SetFadeInDown"
        Me.Btn_SetFadeInDown.NormalImage = Nothing
        Me.Btn_SetFadeInDown.Size = New System.Drawing.Size(55, 15)
        Me.Btn_SetFadeInDown.TabIndex = 244
        Me.Btn_SetFadeInDown.TabStop = False
        Me.Btn_SetFadeInDown.UpImage = Nothing
        '
        'Btn_SetFadeInUp
        '
        Me.Btn_SetFadeInUp.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton20_ImageType.DisableImage = Nothing
        WELVALIXImageButton20_ImageType.DownImage = Nothing
        WELVALIXImageButton20_ImageType.HoverImage = Nothing
        WELVALIXImageButton20_ImageType.NormalImage = Nothing
        WELVALIXImageButton20_ImageType.UpImage = Nothing
        Me.Btn_SetFadeInUp.BackControlImage = WELVALIXImageButton20_ImageType
        Me.Btn_SetFadeInUp.ButtonState = Nothing
        Me.Btn_SetFadeInUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetFadeInUp.DisabledImage = Nothing
        Me.Btn_SetFadeInUp.DownImage = Nothing
        Me.Btn_SetFadeInUp.HoverImage = Nothing
        Me.Btn_SetFadeInUp.Location = New System.Drawing.Point(321, 31)
        Me.Btn_SetFadeInUp.Name = "Btn_SetFadeInUp"
        Me.Btn_SetFadeInUp.NormalImage = Nothing
        Me.Btn_SetFadeInUp.Size = New System.Drawing.Size(55, 18)
        Me.Btn_SetFadeInUp.TabIndex = 243
        Me.Btn_SetFadeInUp.TabStop = False
        Me.Btn_SetFadeInUp.UpImage = Nothing
        '
        'btn_subVol
        '
        Me.btn_subVol.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton21_ImageType.DisableImage = Nothing
        WELVALIXImageButton21_ImageType.DownImage = Nothing
        WELVALIXImageButton21_ImageType.HoverImage = Nothing
        WELVALIXImageButton21_ImageType.NormalImage = Nothing
        WELVALIXImageButton21_ImageType.UpImage = Nothing
        Me.btn_subVol.BackControlImage = WELVALIXImageButton21_ImageType
        Me.btn_subVol.ButtonState = Nothing
        Me.btn_subVol.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_subVol.DisabledImage = Nothing
        Me.btn_subVol.DownImage = Nothing
        Me.btn_subVol.HoverImage = Nothing
        Me.btn_subVol.Location = New System.Drawing.Point(17, 41)
        Me.btn_subVol.Name = "btn_subVol"
        Me.btn_subVol.NormalImage = Nothing
        Me.btn_subVol.Size = New System.Drawing.Size(55, 18)
        Me.btn_subVol.TabIndex = 242
        Me.btn_subVol.TabStop = False
        Me.btn_subVol.UpImage = Nothing
        '
        'btn_addVol
        '
        Me.btn_addVol.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton22_ImageType.DisableImage = Nothing
        WELVALIXImageButton22_ImageType.DownImage = Nothing
        WELVALIXImageButton22_ImageType.HoverImage = Nothing
        WELVALIXImageButton22_ImageType.NormalImage = Nothing
        WELVALIXImageButton22_ImageType.UpImage = Nothing
        Me.btn_addVol.BackControlImage = WELVALIXImageButton22_ImageType
        Me.btn_addVol.ButtonState = Nothing
        Me.btn_addVol.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_addVol.DisabledImage = Nothing
        Me.btn_addVol.DownImage = Nothing
        Me.btn_addVol.HoverImage = Nothing
        Me.btn_addVol.Location = New System.Drawing.Point(141, 50)
        Me.btn_addVol.Name = "btn_addVol"
        Me.btn_addVol.NormalImage = Nothing
        Me.btn_addVol.Size = New System.Drawing.Size(55, 18)
        Me.btn_addVol.TabIndex = 241
        Me.btn_addVol.TabStop = False
        Me.btn_addVol.UpImage = Nothing
        '
        'Btn_SetFadeOutDown
        '
        Me.Btn_SetFadeOutDown.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton23_ImageType.DisableImage = Nothing
        WELVALIXImageButton23_ImageType.DownImage = Nothing
        WELVALIXImageButton23_ImageType.HoverImage = Nothing
        WELVALIXImageButton23_ImageType.NormalImage = Nothing
        WELVALIXImageButton23_ImageType.UpImage = Nothing
        Me.Btn_SetFadeOutDown.BackControlImage = WELVALIXImageButton23_ImageType
        Me.Btn_SetFadeOutDown.ButtonState = Nothing
        Me.Btn_SetFadeOutDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetFadeOutDown.DisabledImage = Nothing
        Me.Btn_SetFadeOutDown.DownImage = Nothing
        Me.Btn_SetFadeOutDown.HoverImage = Nothing
        Me.Btn_SetFadeOutDown.Location = New System.Drawing.Point(514, 59)
        Me.Btn_SetFadeOutDown.Name = "Btn_SetFadeOutDown"
        Me.Btn_SetFadeOutDown.NormalImage = Nothing
        Me.Btn_SetFadeOutDown.Size = New System.Drawing.Size(55, 18)
        Me.Btn_SetFadeOutDown.TabIndex = 240
        Me.Btn_SetFadeOutDown.TabStop = False
        Me.Btn_SetFadeOutDown.UpImage = Nothing
        '
        'Btn_SetFadeOutUp
        '
        Me.Btn_SetFadeOutUp.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton24_ImageType.DisableImage = Nothing
        WELVALIXImageButton24_ImageType.DownImage = Nothing
        WELVALIXImageButton24_ImageType.HoverImage = Nothing
        WELVALIXImageButton24_ImageType.NormalImage = Nothing
        WELVALIXImageButton24_ImageType.UpImage = Nothing
        Me.Btn_SetFadeOutUp.BackControlImage = WELVALIXImageButton24_ImageType
        Me.Btn_SetFadeOutUp.ButtonState = Nothing
        Me.Btn_SetFadeOutUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetFadeOutUp.DisabledImage = Nothing
        Me.Btn_SetFadeOutUp.DownImage = Nothing
        Me.Btn_SetFadeOutUp.HoverImage = Nothing
        Me.Btn_SetFadeOutUp.Location = New System.Drawing.Point(514, 43)
        Me.Btn_SetFadeOutUp.Name = "Btn_SetFadeOutUp"
        Me.Btn_SetFadeOutUp.NormalImage = Nothing
        Me.Btn_SetFadeOutUp.Size = New System.Drawing.Size(55, 18)
        Me.Btn_SetFadeOutUp.TabIndex = 239
        Me.Btn_SetFadeOutUp.TabStop = False
        Me.Btn_SetFadeOutUp.UpImage = Nothing
        '
        'btn_audioReset
        '
        Me.btn_audioReset.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton25_ImageType.DisableImage = Nothing
        WELVALIXImageButton25_ImageType.DownImage = Nothing
        WELVALIXImageButton25_ImageType.HoverImage = Nothing
        WELVALIXImageButton25_ImageType.NormalImage = Nothing
        WELVALIXImageButton25_ImageType.UpImage = Nothing
        Me.btn_audioReset.BackControlImage = WELVALIXImageButton25_ImageType
        Me.btn_audioReset.ButtonState = Nothing
        Me.btn_audioReset.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_audioReset.DisabledImage = Nothing
        Me.btn_audioReset.DownImage = Nothing
        Me.btn_audioReset.HoverImage = Nothing
        Me.btn_audioReset.Location = New System.Drawing.Point(582, 26)
        Me.btn_audioReset.Name = "btn_audioReset"
        Me.btn_audioReset.NormalImage = Nothing
        Me.btn_audioReset.Size = New System.Drawing.Size(43, 26)
        Me.btn_audioReset.TabIndex = 231
        Me.btn_audioReset.TabStop = False
        Me.btn_audioReset.UpImage = Nothing
        '
        'Pic_ShowFadeOut
        '
        Me.Pic_ShowFadeOut.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ShowFadeOut.Location = New System.Drawing.Point(470, 50)
        Me.Pic_ShowFadeOut.Name = "Pic_ShowFadeOut"
        Me.Pic_ShowFadeOut.Size = New System.Drawing.Size(38, 21)
        Me.Pic_ShowFadeOut.TabIndex = 192
        Me.Pic_ShowFadeOut.TabStop = False
        '
        'Pic_ShowFadeIn
        '
        Me.Pic_ShowFadeIn.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ShowFadeIn.Location = New System.Drawing.Point(250, 41)
        Me.Pic_ShowFadeIn.Name = "Pic_ShowFadeIn"
        Me.Pic_ShowFadeIn.Size = New System.Drawing.Size(65, 21)
        Me.Pic_ShowFadeIn.TabIndex = 193
        Me.Pic_ShowFadeIn.TabStop = False
        '
        'Pan_TabWatermark
        '
        Me.Pan_TabWatermark.BackColor = System.Drawing.Color.Transparent
        Me.Pan_TabWatermark.Controls.Add(Me.rb_TextType)
        Me.Pan_TabWatermark.Controls.Add(Me.rb_ImageType)
        Me.Pan_TabWatermark.Controls.Add(Me.rb_None)
        Me.Pan_TabWatermark.Controls.Add(Me.Track_Transparency)
        Me.Pan_TabWatermark.Controls.Add(Me.LabTransparencyNum)
        Me.Pan_TabWatermark.Controls.Add(Me.LabTransparency)
        Me.Pan_TabWatermark.Controls.Add(Me.Btn_Applytoall)
        Me.Pan_TabWatermark.Controls.Add(Me.btn_AntiClockwiseWatermark)
        Me.Pan_TabWatermark.Controls.Add(Me.btn_HorizontalWatermark)
        Me.Pan_TabWatermark.Controls.Add(Me.btn_ClockwiseWatermark)
        Me.Pan_TabWatermark.Controls.Add(Me.btn_VerticalWatermark)
        Me.Pan_TabWatermark.Controls.Add(Me.Btn_ImageWater)
        Me.Pan_TabWatermark.Controls.Add(Me.Btn_WaterFont)
        Me.Pan_TabWatermark.Controls.Add(Me.Txt_Water)
        Me.Pan_TabWatermark.Location = New System.Drawing.Point(155, 501)
        Me.Pan_TabWatermark.Name = "Pan_TabWatermark"
        Me.Pan_TabWatermark.Size = New System.Drawing.Size(643, 74)
        Me.Pan_TabWatermark.TabIndex = 225
        Me.Pan_TabWatermark.Visible = False
        '
        'rb_TextType
        '
        Me.rb_TextType.AutoSize = True
        Me.rb_TextType.checkRadioBtn = Nothing
        Me.rb_TextType.Location = New System.Drawing.Point(7, 47)
        Me.rb_TextType.Name = "rb_TextType"
        Me.rb_TextType.NoBtnDisabled = Nothing
        Me.rb_TextType.NoBtnMouseDown = Nothing
        Me.rb_TextType.NoBtnMouseOn = Nothing
        Me.rb_TextType.NoBtnNormal = Nothing
        Me.rb_TextType.Size = New System.Drawing.Size(74, 17)
        Me.rb_TextType.TabIndex = 247
        Me.rb_TextType.TabStop = True
        Me.rb_TextType.Text = "Text Type"
        Me.rb_TextType.UnCheckRadioBtn = Nothing
        Me.rb_TextType.UseVisualStyleBackColor = True
        Me.rb_TextType.YesBtnDisabled = Nothing
        Me.rb_TextType.YesBtnMouseDown = Nothing
        Me.rb_TextType.YesBtnMouseOn = Nothing
        Me.rb_TextType.YesBtnNormal = Nothing
        '
        'rb_ImageType
        '
        Me.rb_ImageType.AutoSize = True
        Me.rb_ImageType.checkRadioBtn = Nothing
        Me.rb_ImageType.Location = New System.Drawing.Point(7, 30)
        Me.rb_ImageType.Name = "rb_ImageType"
        Me.rb_ImageType.NoBtnDisabled = Nothing
        Me.rb_ImageType.NoBtnMouseDown = Nothing
        Me.rb_ImageType.NoBtnMouseOn = Nothing
        Me.rb_ImageType.NoBtnNormal = Nothing
        Me.rb_ImageType.Size = New System.Drawing.Size(82, 17)
        Me.rb_ImageType.TabIndex = 246
        Me.rb_ImageType.TabStop = True
        Me.rb_ImageType.Text = "Image Type"
        Me.rb_ImageType.UnCheckRadioBtn = Nothing
        Me.rb_ImageType.UseVisualStyleBackColor = True
        Me.rb_ImageType.YesBtnDisabled = Nothing
        Me.rb_ImageType.YesBtnMouseDown = Nothing
        Me.rb_ImageType.YesBtnMouseOn = Nothing
        Me.rb_ImageType.YesBtnNormal = Nothing
        '
        'rb_None
        '
        Me.rb_None.AutoSize = True
        Me.rb_None.checkRadioBtn = Nothing
        Me.rb_None.Location = New System.Drawing.Point(7, 11)
        Me.rb_None.Name = "rb_None"
        Me.rb_None.NoBtnDisabled = Nothing
        Me.rb_None.NoBtnMouseDown = Nothing
        Me.rb_None.NoBtnMouseOn = Nothing
        Me.rb_None.NoBtnNormal = Nothing
        Me.rb_None.Size = New System.Drawing.Size(50, 17)
        Me.rb_None.TabIndex = 245
        Me.rb_None.TabStop = True
        Me.rb_None.Text = "None"
        Me.rb_None.UnCheckRadioBtn = Nothing
        Me.rb_None.UseVisualStyleBackColor = True
        Me.rb_None.YesBtnDisabled = Nothing
        Me.rb_None.YesBtnMouseDown = Nothing
        Me.rb_None.YesBtnMouseOn = Nothing
        Me.rb_None.YesBtnNormal = Nothing
        '
        'Track_Transparency
        '
        Me.Track_Transparency.AlwayChangeValue = True
        Me.Track_Transparency.AlwayShowProgressBtn = True
        Me.Track_Transparency.BackColor = System.Drawing.Color.Blue
        Me.Track_Transparency.CanChangeProgressByMouse = True
        Me.Track_Transparency.ElementOffset_X = 8
        Me.Track_Transparency.ForeColor = System.Drawing.Color.Transparent
        Me.Track_Transparency.ForeImage = Nothing
        Me.Track_Transparency.Location = New System.Drawing.Point(399, 5)
        Me.Track_Transparency.MaxValue = CType(100, Long)
        Me.Track_Transparency.Name = "Track_Transparency"
        Me.Track_Transparency.ProgressBackImage = Nothing
        Me.Track_Transparency.ProgressHeight = 3
        Me.Track_Transparency.ProgressWidth = 93
        Me.Track_Transparency.Size = New System.Drawing.Size(109, 17)
        Me.Track_Transparency.TabIndex = 244
        Me.Track_Transparency.Value = CType(0, Long)
        Me.Track_Transparency.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_Transparency.ValueBtnImage = Nothing
        Me.Track_Transparency.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_Transparency.ValueImageBtnDefault = Nothing
        Me.Track_Transparency.ValueImageBtnDisabled = Nothing
        Me.Track_Transparency.ValueImageBtnDown = Nothing
        Me.Track_Transparency.ValueImageBtnOn = Nothing
        '
        'LabTransparencyNum
        '
        Me.LabTransparencyNum.Location = New System.Drawing.Point(549, 15)
        Me.LabTransparencyNum.Name = "LabTransparencyNum"
        Me.LabTransparencyNum.Size = New System.Drawing.Size(57, 13)
        Me.LabTransparencyNum.TabIndex = 240
        Me.LabTransparencyNum.Text = "TransparencyNum"
        '
        'LabTransparency
        '
        Me.LabTransparency.AutoSize = True
        Me.LabTransparency.Location = New System.Drawing.Point(395, 25)
        Me.LabTransparency.Name = "LabTransparency"
        Me.LabTransparency.Size = New System.Drawing.Size(57, 13)
        Me.LabTransparency.TabIndex = 239
        Me.LabTransparency.Text = "Transparency"
        '
        'Btn_Applytoall
        '
        Me.Btn_Applytoall.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton26_ImageType.DisableImage = Nothing
        WELVALIXImageButton26_ImageType.DownImage = Nothing
        WELVALIXImageButton26_ImageType.HoverImage = Nothing
        WELVALIXImageButton26_ImageType.NormalImage = Nothing
        WELVALIXImageButton26_ImageType.UpImage = Nothing
        Me.Btn_Applytoall.BackControlImage = WELVALIXImageButton26_ImageType
        Me.Btn_Applytoall.ButtonState = Nothing
        Me.Btn_Applytoall.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Applytoall.DisabledImage = Nothing
        Me.Btn_Applytoall.DownImage = Nothing
        Me.Btn_Applytoall.HoverImage = Nothing
        Me.Btn_Applytoall.Location = New System.Drawing.Point(512, 46)
        Me.Btn_Applytoall.Name = "Btn_Applytoall"
        Me.Btn_Applytoall.NormalImage = Nothing
        Me.Btn_Applytoall.Size = New System.Drawing.Size(43, 18)
        Me.Btn_Applytoall.TabIndex = 238
        Me.Btn_Applytoall.TabStop = False
        Me.Btn_Applytoall.UpImage = Nothing
        '
        'btn_AntiClockwiseWatermark
        '
        Me.btn_AntiClockwiseWatermark.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton27_ImageType.DisableImage = Nothing
        WELVALIXImageButton27_ImageType.DownImage = Nothing
        WELVALIXImageButton27_ImageType.HoverImage = Nothing
        WELVALIXImageButton27_ImageType.NormalImage = Nothing
        WELVALIXImageButton27_ImageType.UpImage = Nothing
        Me.btn_AntiClockwiseWatermark.BackControlImage = WELVALIXImageButton27_ImageType
        Me.btn_AntiClockwiseWatermark.ButtonState = Nothing
        Me.btn_AntiClockwiseWatermark.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_AntiClockwiseWatermark.DisabledImage = Nothing
        Me.btn_AntiClockwiseWatermark.DownImage = Nothing
        Me.btn_AntiClockwiseWatermark.HoverImage = Nothing
        Me.btn_AntiClockwiseWatermark.Location = New System.Drawing.Point(436, 53)
        Me.btn_AntiClockwiseWatermark.Name = "btn_AntiClockwiseWatermark"
        Me.btn_AntiClockwiseWatermark.NormalImage = Nothing
        Me.btn_AntiClockwiseWatermark.Size = New System.Drawing.Size(43, 10)
        Me.btn_AntiClockwiseWatermark.TabIndex = 237
        Me.btn_AntiClockwiseWatermark.TabStop = False
        Me.btn_AntiClockwiseWatermark.UpImage = Nothing
        '
        'btn_HorizontalWatermark
        '
        Me.btn_HorizontalWatermark.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton28_ImageType.DisableImage = Nothing
        WELVALIXImageButton28_ImageType.DownImage = Nothing
        WELVALIXImageButton28_ImageType.HoverImage = Nothing
        WELVALIXImageButton28_ImageType.NormalImage = Nothing
        WELVALIXImageButton28_ImageType.UpImage = Nothing
        Me.btn_HorizontalWatermark.BackControlImage = WELVALIXImageButton28_ImageType
        Me.btn_HorizontalWatermark.ButtonState = Nothing
        Me.btn_HorizontalWatermark.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_HorizontalWatermark.DisabledImage = Nothing
        Me.btn_HorizontalWatermark.DownImage = Nothing
        Me.btn_HorizontalWatermark.HoverImage = Nothing
        Me.btn_HorizontalWatermark.Location = New System.Drawing.Point(301, 53)
        Me.btn_HorizontalWatermark.Name = "btn_HorizontalWatermark"
        Me.btn_HorizontalWatermark.NormalImage = Nothing
        Me.btn_HorizontalWatermark.Size = New System.Drawing.Size(43, 10)
        Me.btn_HorizontalWatermark.TabIndex = 236
        Me.btn_HorizontalWatermark.TabStop = False
        Me.btn_HorizontalWatermark.UpImage = Nothing
        '
        'btn_ClockwiseWatermark
        '
        Me.btn_ClockwiseWatermark.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton29_ImageType.DisableImage = Nothing
        WELVALIXImageButton29_ImageType.DownImage = Nothing
        WELVALIXImageButton29_ImageType.HoverImage = Nothing
        WELVALIXImageButton29_ImageType.NormalImage = Nothing
        WELVALIXImageButton29_ImageType.UpImage = Nothing
        Me.btn_ClockwiseWatermark.BackControlImage = WELVALIXImageButton29_ImageType
        Me.btn_ClockwiseWatermark.ButtonState = Nothing
        Me.btn_ClockwiseWatermark.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_ClockwiseWatermark.DisabledImage = Nothing
        Me.btn_ClockwiseWatermark.DownImage = Nothing
        Me.btn_ClockwiseWatermark.HoverImage = Nothing
        Me.btn_ClockwiseWatermark.Location = New System.Drawing.Point(398, 53)
        Me.btn_ClockwiseWatermark.Name = "btn_ClockwiseWatermark"
        Me.btn_ClockwiseWatermark.NormalImage = Nothing
        Me.btn_ClockwiseWatermark.Size = New System.Drawing.Size(43, 10)
        Me.btn_ClockwiseWatermark.TabIndex = 235
        Me.btn_ClockwiseWatermark.TabStop = False
        Me.btn_ClockwiseWatermark.UpImage = Nothing
        '
        'btn_VerticalWatermark
        '
        Me.btn_VerticalWatermark.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton30_ImageType.DisableImage = Nothing
        WELVALIXImageButton30_ImageType.DownImage = Nothing
        WELVALIXImageButton30_ImageType.HoverImage = Nothing
        WELVALIXImageButton30_ImageType.NormalImage = Nothing
        WELVALIXImageButton30_ImageType.UpImage = Nothing
        Me.btn_VerticalWatermark.BackControlImage = WELVALIXImageButton30_ImageType
        Me.btn_VerticalWatermark.ButtonState = Nothing
        Me.btn_VerticalWatermark.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_VerticalWatermark.DisabledImage = Nothing
        Me.btn_VerticalWatermark.DownImage = Nothing
        Me.btn_VerticalWatermark.HoverImage = Nothing
        Me.btn_VerticalWatermark.Location = New System.Drawing.Point(350, 53)
        Me.btn_VerticalWatermark.Name = "btn_VerticalWatermark"
        Me.btn_VerticalWatermark.NormalImage = Nothing
        Me.btn_VerticalWatermark.Size = New System.Drawing.Size(43, 10)
        Me.btn_VerticalWatermark.TabIndex = 234
        Me.btn_VerticalWatermark.TabStop = False
        Me.btn_VerticalWatermark.UpImage = Nothing
        '
        'Btn_ImageWater
        '
        Me.Btn_ImageWater.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton31_ImageType.DisableImage = Nothing
        WELVALIXImageButton31_ImageType.DownImage = Nothing
        WELVALIXImageButton31_ImageType.HoverImage = Nothing
        WELVALIXImageButton31_ImageType.NormalImage = Nothing
        WELVALIXImageButton31_ImageType.UpImage = Nothing
        Me.Btn_ImageWater.BackControlImage = WELVALIXImageButton31_ImageType
        Me.Btn_ImageWater.ButtonState = Nothing
        Me.Btn_ImageWater.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_ImageWater.DisabledImage = Nothing
        Me.Btn_ImageWater.DownImage = Nothing
        Me.Btn_ImageWater.HoverImage = Nothing
        Me.Btn_ImageWater.Location = New System.Drawing.Point(121, 25)
        Me.Btn_ImageWater.Name = "Btn_ImageWater"
        Me.Btn_ImageWater.NormalImage = Nothing
        Me.Btn_ImageWater.Size = New System.Drawing.Size(43, 14)
        Me.Btn_ImageWater.TabIndex = 233
        Me.Btn_ImageWater.TabStop = False
        Me.Btn_ImageWater.UpImage = Nothing
        '
        'Btn_WaterFont
        '
        Me.Btn_WaterFont.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton32_ImageType.DisableImage = Nothing
        WELVALIXImageButton32_ImageType.DownImage = Nothing
        WELVALIXImageButton32_ImageType.HoverImage = Nothing
        WELVALIXImageButton32_ImageType.NormalImage = Nothing
        WELVALIXImageButton32_ImageType.UpImage = Nothing
        Me.Btn_WaterFont.BackControlImage = WELVALIXImageButton32_ImageType
        Me.Btn_WaterFont.ButtonState = Nothing
        Me.Btn_WaterFont.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_WaterFont.DisabledImage = Nothing
        Me.Btn_WaterFont.DownImage = Nothing
        Me.Btn_WaterFont.HoverImage = Nothing
        Me.Btn_WaterFont.Location = New System.Drawing.Point(216, 46)
        Me.Btn_WaterFont.Name = "Btn_WaterFont"
        Me.Btn_WaterFont.NormalImage = Nothing
        Me.Btn_WaterFont.Size = New System.Drawing.Size(43, 18)
        Me.Btn_WaterFont.TabIndex = 232
        Me.Btn_WaterFont.TabStop = False
        Me.Btn_WaterFont.UpImage = Nothing
        '
        'Txt_Water
        '
        Me.Txt_Water.Location = New System.Drawing.Point(125, 44)
        Me.Txt_Water.Name = "Txt_Water"
        Me.Txt_Water.Size = New System.Drawing.Size(85, _minWidthHeight)
        Me.Txt_Water.TabIndex = 193
        '
        'Pan_TabTransition
        '
        Me.Pan_TabTransition.BackColor = System.Drawing.Color.Transparent
        Me.Pan_TabTransition.Controls.Add(Me.Track_TranFadeOut)
        Me.Pan_TabTransition.Controls.Add(Me.Track_TranFadeIn)
        Me.Pan_TabTransition.Controls.Add(Me.Btn_TranSetFadeInDown)
        Me.Pan_TabTransition.Controls.Add(Me.Btn_TranSetFadeInUp)
        Me.Pan_TabTransition.Controls.Add(Me.Btn_TranSetFadeOutDown)
        Me.Pan_TabTransition.Controls.Add(Me.Btn_TranSetFadeOutUp)
        Me.Pan_TabTransition.Controls.Add(Me.btn_TranReset)
        Me.Pan_TabTransition.Controls.Add(Me.LabTranShowFadeOut)
        Me.Pan_TabTransition.Controls.Add(Me.LabTranShowFadeIn)
        Me.Pan_TabTransition.Controls.Add(Me.LabTranFadeIn)
        Me.Pan_TabTransition.Controls.Add(Me.LabTranFadeOut)
        Me.Pan_TabTransition.Controls.Add(Me.Pic_TranShowFadeOut)
        Me.Pan_TabTransition.Controls.Add(Me.Pic_TranShowFadeIn)
        Me.Pan_TabTransition.Location = New System.Drawing.Point(155, 581)
        Me.Pan_TabTransition.Name = "Pan_TabTransition"
        Me.Pan_TabTransition.Size = New System.Drawing.Size(643, 81)
        Me.Pan_TabTransition.TabIndex = 226
        Me.Pan_TabTransition.Visible = False
        '
        'Track_TranFadeOut
        '
        Me.Track_TranFadeOut.AlwayChangeValue = True
        Me.Track_TranFadeOut.AlwayShowProgressBtn = True
        Me.Track_TranFadeOut.BackColor = System.Drawing.Color.Blue
        Me.Track_TranFadeOut.CanChangeProgressByMouse = True
        Me.Track_TranFadeOut.ElementOffset_X = 8
        Me.Track_TranFadeOut.ForeColor = System.Drawing.Color.Transparent
        Me.Track_TranFadeOut.ForeImage = Nothing
        Me.Track_TranFadeOut.Location = New System.Drawing.Point(399, 9)
        Me.Track_TranFadeOut.MaxValue = CType(100, Long)
        Me.Track_TranFadeOut.Name = "Track_TranFadeOut"
        Me.Track_TranFadeOut.ProgressBackImage = Nothing
        Me.Track_TranFadeOut.ProgressHeight = 3
        Me.Track_TranFadeOut.ProgressWidth = 93
        Me.Track_TranFadeOut.Size = New System.Drawing.Size(109, 17)
        Me.Track_TranFadeOut.TabIndex = 250
        Me.Track_TranFadeOut.Value = CType(0, Long)
        Me.Track_TranFadeOut.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_TranFadeOut.ValueBtnImage = Nothing
        Me.Track_TranFadeOut.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_TranFadeOut.ValueImageBtnDefault = Nothing
        Me.Track_TranFadeOut.ValueImageBtnDisabled = Nothing
        Me.Track_TranFadeOut.ValueImageBtnDown = Nothing
        Me.Track_TranFadeOut.ValueImageBtnOn = Nothing
        '
        'Track_TranFadeIn
        '
        Me.Track_TranFadeIn.AlwayChangeValue = True
        Me.Track_TranFadeIn.AlwayShowProgressBtn = True
        Me.Track_TranFadeIn.BackColor = System.Drawing.Color.Blue
        Me.Track_TranFadeIn.CanChangeProgressByMouse = True
        Me.Track_TranFadeIn.ElementOffset_X = 8
        Me.Track_TranFadeIn.ForeColor = System.Drawing.Color.Transparent
        Me.Track_TranFadeIn.ForeImage = Nothing
        Me.Track_TranFadeIn.Location = New System.Drawing.Point(91, 9)
        Me.Track_TranFadeIn.MaxValue = CType(100, Long)
        Me.Track_TranFadeIn.Name = "Track_TranFadeIn"
        Me.Track_TranFadeIn.ProgressBackImage = Nothing
        Me.Track_TranFadeIn.ProgressHeight = 3
        Me.Track_TranFadeIn.ProgressWidth = 93
        Me.Track_TranFadeIn.Size = New System.Drawing.Size(109, 17)
        Me.Track_TranFadeIn.TabIndex = 244
        Me.Track_TranFadeIn.Value = CType(0, Long)
        Me.Track_TranFadeIn.ValueBtnColor = System.Drawing.Color.Red
        Me.Track_TranFadeIn.ValueBtnImage = Nothing
        Me.Track_TranFadeIn.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.Track_TranFadeIn.ValueImageBtnDefault = Nothing
        Me.Track_TranFadeIn.ValueImageBtnDisabled = Nothing
        Me.Track_TranFadeIn.ValueImageBtnDown = Nothing
        Me.Track_TranFadeIn.ValueImageBtnOn = Nothing
        '
        'Btn_TranSetFadeInDown
        '
        Me.Btn_TranSetFadeInDown.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton33_ImageType.DisableImage = Nothing
        WELVALIXImageButton33_ImageType.DownImage = Nothing
        WELVALIXImageButton33_ImageType.HoverImage = Nothing
        WELVALIXImageButton33_ImageType.NormalImage = Nothing
        WELVALIXImageButton33_ImageType.UpImage = Nothing
        Me.Btn_TranSetFadeInDown.BackControlImage = WELVALIXImageButton33_ImageType
        Me.Btn_TranSetFadeInDown.ButtonState = Nothing
        Me.Btn_TranSetFadeInDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TranSetFadeInDown.DisabledImage = Nothing
        Me.Btn_TranSetFadeInDown.DownImage = Nothing
        Me.Btn_TranSetFadeInDown.HoverImage = Nothing
        Me.Btn_TranSetFadeInDown.Location = New System.Drawing.Point(197, 52)
        Me.Btn_TranSetFadeInDown.Name = "Btn_TranSetFadeInDown"
        Me.Btn_TranSetFadeInDown.NormalImage = Nothing
        Me.Btn_TranSetFadeInDown.Size = New System.Drawing.Size(43, 16)
        Me.Btn_TranSetFadeInDown.TabIndex = 249
        Me.Btn_TranSetFadeInDown.TabStop = False
        Me.Btn_TranSetFadeInDown.UpImage = Nothing
        '
        'Btn_TranSetFadeInUp
        '
        Me.Btn_TranSetFadeInUp.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton34_ImageType.DisableImage = Nothing
        WELVALIXImageButton34_ImageType.DownImage = Nothing
        WELVALIXImageButton34_ImageType.HoverImage = Nothing
        WELVALIXImageButton34_ImageType.NormalImage = Nothing
        WELVALIXImageButton34_ImageType.UpImage = Nothing
        Me.Btn_TranSetFadeInUp.BackControlImage = WELVALIXImageButton34_ImageType
        Me.Btn_TranSetFadeInUp.ButtonState = Nothing
        Me.Btn_TranSetFadeInUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TranSetFadeInUp.DisabledImage = Nothing
        Me.Btn_TranSetFadeInUp.DownImage = Nothing
        Me.Btn_TranSetFadeInUp.HoverImage = Nothing
        Me.Btn_TranSetFadeInUp.Location = New System.Drawing.Point(197, 36)
        Me.Btn_TranSetFadeInUp.Name = "Btn_TranSetFadeInUp"
        Me.Btn_TranSetFadeInUp.NormalImage = Nothing
        Me.Btn_TranSetFadeInUp.Size = New System.Drawing.Size(43, 16)
        Me.Btn_TranSetFadeInUp.TabIndex = 248
        Me.Btn_TranSetFadeInUp.TabStop = False
        Me.Btn_TranSetFadeInUp.UpImage = Nothing
        '
        'Btn_TranSetFadeOutDown
        '
        Me.Btn_TranSetFadeOutDown.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton35_ImageType.DisableImage = Nothing
        WELVALIXImageButton35_ImageType.DownImage = Nothing
        WELVALIXImageButton35_ImageType.HoverImage = Nothing
        WELVALIXImageButton35_ImageType.NormalImage = Nothing
        WELVALIXImageButton35_ImageType.UpImage = Nothing
        Me.Btn_TranSetFadeOutDown.BackControlImage = WELVALIXImageButton35_ImageType
        Me.Btn_TranSetFadeOutDown.ButtonState = Nothing
        Me.Btn_TranSetFadeOutDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TranSetFadeOutDown.DisabledImage = Nothing
        Me.Btn_TranSetFadeOutDown.DownImage = Nothing
        Me.Btn_TranSetFadeOutDown.HoverImage = Nothing
        Me.Btn_TranSetFadeOutDown.Location = New System.Drawing.Point(512, 54)
        Me.Btn_TranSetFadeOutDown.Name = "Btn_TranSetFadeOutDown"
        Me.Btn_TranSetFadeOutDown.NormalImage = Nothing
        Me.Btn_TranSetFadeOutDown.Size = New System.Drawing.Size(43, 16)
        Me.Btn_TranSetFadeOutDown.TabIndex = 247
        Me.Btn_TranSetFadeOutDown.TabStop = False
        Me.Btn_TranSetFadeOutDown.UpImage = Nothing
        '
        'Btn_TranSetFadeOutUp
        '
        Me.Btn_TranSetFadeOutUp.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton36_ImageType.DisableImage = Nothing
        WELVALIXImageButton36_ImageType.DownImage = Nothing
        WELVALIXImageButton36_ImageType.HoverImage = Nothing
        WELVALIXImageButton36_ImageType.NormalImage = Nothing
        WELVALIXImageButton36_ImageType.UpImage = Nothing
        Me.Btn_TranSetFadeOutUp.BackControlImage = WELVALIXImageButton36_ImageType
        Me.Btn_TranSetFadeOutUp.ButtonState = Nothing
        Me.Btn_TranSetFadeOutUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TranSetFadeOutUp.DisabledImage = Nothing
        Me.Btn_TranSetFadeOutUp.DownImage = Nothing
        Me.Btn_TranSetFadeOutUp.HoverImage = Nothing
        Me.Btn_TranSetFadeOutUp.Location = New System.Drawing.Point(512, 32)
        Me.Btn_TranSetFadeOutUp.Name = "Btn_TranSetFadeOutUp"
        Me.Btn_TranSetFadeOutUp.NormalImage = Nothing
        Me.Btn_TranSetFadeOutUp.Size = New System.Drawing.Size(43, 16)
        Me.Btn_TranSetFadeOutUp.TabIndex = 246
        Me.Btn_TranSetFadeOutUp.TabStop = False
        Me.Btn_TranSetFadeOutUp.UpImage = Nothing
        '
        'btn_TranReset
        '
        Me.btn_TranReset.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton37_ImageType.DisableImage = Nothing
        WELVALIXImageButton37_ImageType.DownImage = Nothing
        WELVALIXImageButton37_ImageType.HoverImage = Nothing
        WELVALIXImageButton37_ImageType.NormalImage = Nothing
        WELVALIXImageButton37_ImageType.UpImage = Nothing
        Me.btn_TranReset.BackControlImage = WELVALIXImageButton37_ImageType
        Me.btn_TranReset.ButtonState = Nothing
        Me.btn_TranReset.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btn_TranReset.DisabledImage = Nothing
        Me.btn_TranReset.DownImage = Nothing
        Me.btn_TranReset.HoverImage = Nothing
        Me.btn_TranReset.Location = New System.Drawing.Point(582, 37)
        Me.btn_TranReset.Name = "btn_TranReset"
        Me.btn_TranReset.NormalImage = Nothing
        Me.btn_TranReset.Size = New System.Drawing.Size(43, 26)
        Me.btn_TranReset.TabIndex = 245
        Me.btn_TranReset.TabStop = False
        Me.btn_TranReset.UpImage = Nothing
        '
        'LabTranShowFadeOut
        '
        Me.LabTranShowFadeOut.Location = New System.Drawing.Point(384, 65)
        Me.LabTranShowFadeOut.Name = "LabTranShowFadeOut"
        Me.LabTranShowFadeOut.Size = New System.Drawing.Size(57, 13)
        Me.LabTranShowFadeOut.TabIndex = 244
        Me.LabTranShowFadeOut.Text = "TranShowFadeOut"
        '
        'LabTranShowFadeIn
        '
        Me.LabTranShowFadeIn.Location = New System.Drawing.Point(68, 62)
        Me.LabTranShowFadeIn.Name = "LabTranShowFadeIn"
        Me.LabTranShowFadeIn.Size = New System.Drawing.Size(57, 13)
        Me.LabTranShowFadeIn.TabIndex = 243
        Me.LabTranShowFadeIn.Text = "TranShowFadeIn"
        '
        'LabTranFadeIn
        '
        Me.LabTranFadeIn.Location = New System.Drawing.Point(32, 9)
        Me.LabTranFadeIn.Name = "LabTranFadeIn"
        Me.LabTranFadeIn.Size = New System.Drawing.Size(57, 13)
        Me.LabTranFadeIn.TabIndex = 242
        Me.LabTranFadeIn.Text = "Fade in"
        '
        'LabTranFadeOut
        '
        Me.LabTranFadeOut.Location = New System.Drawing.Point(336, 13)
        Me.LabTranFadeOut.Name = "LabTranFadeOut"
        Me.LabTranFadeOut.Size = New System.Drawing.Size(57, 13)
        Me.LabTranFadeOut.TabIndex = 241
        Me.LabTranFadeOut.Text = "Fade out"
        '
        'Pic_TranShowFadeOut
        '
        Me.Pic_TranShowFadeOut.BackColor = System.Drawing.Color.Transparent
        Me.Pic_TranShowFadeOut.Location = New System.Drawing.Point(468, 41)
        Me.Pic_TranShowFadeOut.Name = "Pic_TranShowFadeOut"
        Me.Pic_TranShowFadeOut.Size = New System.Drawing.Size(38, 21)
        Me.Pic_TranShowFadeOut.TabIndex = 192
        Me.Pic_TranShowFadeOut.TabStop = False
        '
        'Pic_TranShowFadeIn
        '
        Me.Pic_TranShowFadeIn.BackColor = System.Drawing.Color.Transparent
        Me.Pic_TranShowFadeIn.Location = New System.Drawing.Point(126, 36)
        Me.Pic_TranShowFadeIn.Name = "Pic_TranShowFadeIn"
        Me.Pic_TranShowFadeIn.Size = New System.Drawing.Size(65, 21)
        Me.Pic_TranShowFadeIn.TabIndex = 193
        Me.Pic_TranShowFadeIn.TabStop = False
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton3_ImageType.DisableImage = Nothing
        WELVALIXImageButton3_ImageType.DownImage = Nothing
        WELVALIXImageButton3_ImageType.HoverImage = Nothing
        WELVALIXImageButton3_ImageType.NormalImage = Nothing
        WELVALIXImageButton3_ImageType.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = WELVALIXImageButton3_ImageType
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(826, 646)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 227
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'Btn_Pause
        '
        Me.Btn_Pause.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton5_ImageType.DisableImage = Nothing
        WELVALIXImageButton5_ImageType.DownImage = Nothing
        WELVALIXImageButton5_ImageType.HoverImage = Nothing
        WELVALIXImageButton5_ImageType.NormalImage = Nothing
        WELVALIXImageButton5_ImageType.UpImage = Nothing
        Me.Btn_Pause.BackControlImage = WELVALIXImageButton5_ImageType
        Me.Btn_Pause.ButtonState = Nothing
        Me.Btn_Pause.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Pause.DisabledImage = Nothing
        Me.Btn_Pause.DownImage = Nothing
        Me.Btn_Pause.HoverImage = Nothing
        Me.Btn_Pause.Location = New System.Drawing.Point(12, 104)
        Me.Btn_Pause.Name = "Btn_Pause"
        Me.Btn_Pause.NormalImage = Nothing
        Me.Btn_Pause.Size = New System.Drawing.Size(50, 26)
        Me.Btn_Pause.TabIndex = 230
        Me.Btn_Pause.TabStop = False
        Me.Btn_Pause.UpImage = Nothing
        '
        'Btn_Play
        '
        Me.Btn_Play.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton6_ImageType.DisableImage = Nothing
        WELVALIXImageButton6_ImageType.DownImage = Nothing
        WELVALIXImageButton6_ImageType.HoverImage = Nothing
        WELVALIXImageButton6_ImageType.NormalImage = Nothing
        WELVALIXImageButton6_ImageType.UpImage = Nothing
        Me.Btn_Play.BackControlImage = WELVALIXImageButton6_ImageType
        Me.Btn_Play.ButtonState = Nothing
        Me.Btn_Play.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Play.DisabledImage = Nothing
        Me.Btn_Play.DownImage = Nothing
        Me.Btn_Play.HoverImage = Nothing
        Me.Btn_Play.Location = New System.Drawing.Point(71, 104)
        Me.Btn_Play.Name = "Btn_Play"
        Me.Btn_Play.NormalImage = Nothing
        Me.Btn_Play.Size = New System.Drawing.Size(46, 26)
        Me.Btn_Play.TabIndex = 229
        Me.Btn_Play.TabStop = False
        Me.Btn_Play.UpImage = Nothing
        '
        'Btn_Stop
        '
        Me.Btn_Stop.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton7_ImageType.DisableImage = Nothing
        WELVALIXImageButton7_ImageType.DownImage = Nothing
        WELVALIXImageButton7_ImageType.HoverImage = Nothing
        WELVALIXImageButton7_ImageType.NormalImage = Nothing
        WELVALIXImageButton7_ImageType.UpImage = Nothing
        Me.Btn_Stop.BackControlImage = WELVALIXImageButton7_ImageType
        Me.Btn_Stop.ButtonState = Nothing
        Me.Btn_Stop.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Stop.DisabledImage = Nothing
        Me.Btn_Stop.DownImage = Nothing
        Me.Btn_Stop.HoverImage = Nothing
        Me.Btn_Stop.Location = New System.Drawing.Point(120, 104)
        Me.Btn_Stop.Name = "Btn_Stop"
        Me.Btn_Stop.NormalImage = Nothing
        Me.Btn_Stop.Size = New System.Drawing.Size(43, 26)
        Me.Btn_Stop.TabIndex = 228
        Me.Btn_Stop.TabStop = False
        Me.Btn_Stop.UpImage = Nothing
        '
        'Btn_HorizontalVideo
        '
        Me.Btn_HorizontalVideo.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton16_ImageType1.DisableImage = Nothing
        WELVALIXImageButton16_ImageType1.DownImage = Nothing
        WELVALIXImageButton16_ImageType1.HoverImage = Nothing
        WELVALIXImageButton16_ImageType1.NormalImage = Nothing
        WELVALIXImageButton16_ImageType1.UpImage = Nothing
        Me.Btn_HorizontalVideo.BackControlImage = WELVALIXImageButton16_ImageType1
        Me.Btn_HorizontalVideo.ButtonState = Nothing
        Me.Btn_HorizontalVideo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_HorizontalVideo.DisabledImage = Nothing
        Me.Btn_HorizontalVideo.DownImage = Nothing
        Me.Btn_HorizontalVideo.HoverImage = Nothing
        Me.Btn_HorizontalVideo.Location = New System.Drawing.Point(12, 136)
        Me.Btn_HorizontalVideo.Name = "Btn_HorizontalVideo"
        Me.Btn_HorizontalVideo.NormalImage = Nothing
        Me.Btn_HorizontalVideo.Size = New System.Drawing.Size(50, 26)
        Me.Btn_HorizontalVideo.TabIndex = 231
        Me.Btn_HorizontalVideo.TabStop = False
        Me.Btn_HorizontalVideo.UpImage = Nothing
        '
        'Btn_VerticalVideo
        '
        Me.Btn_VerticalVideo.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton17_ImageType1.DisableImage = Nothing
        WELVALIXImageButton17_ImageType1.DownImage = Nothing
        WELVALIXImageButton17_ImageType1.HoverImage = Nothing
        WELVALIXImageButton17_ImageType1.NormalImage = Nothing
        WELVALIXImageButton17_ImageType1.UpImage = Nothing
        Me.Btn_VerticalVideo.BackControlImage = WELVALIXImageButton17_ImageType1
        Me.Btn_VerticalVideo.ButtonState = Nothing
        Me.Btn_VerticalVideo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_VerticalVideo.DisabledImage = Nothing
        Me.Btn_VerticalVideo.DownImage = Nothing
        Me.Btn_VerticalVideo.HoverImage = Nothing
        Me.Btn_VerticalVideo.Location = New System.Drawing.Point(12, 170)
        Me.Btn_VerticalVideo.Name = "Btn_VerticalVideo"
        Me.Btn_VerticalVideo.NormalImage = Nothing
        Me.Btn_VerticalVideo.Size = New System.Drawing.Size(50, 26)
        Me.Btn_VerticalVideo.TabIndex = 232
        Me.Btn_VerticalVideo.TabStop = False
        Me.Btn_VerticalVideo.UpImage = Nothing
        '
        'Btn_ClockwiseVideo
        '
        Me.Btn_ClockwiseVideo.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton18_ImageType1.DisableImage = Nothing
        WELVALIXImageButton18_ImageType1.DownImage = Nothing
        WELVALIXImageButton18_ImageType1.HoverImage = Nothing
        WELVALIXImageButton18_ImageType1.NormalImage = Nothing
        WELVALIXImageButton18_ImageType1.UpImage = Nothing
        Me.Btn_ClockwiseVideo.BackControlImage = WELVALIXImageButton18_ImageType1
        Me.Btn_ClockwiseVideo.ButtonState = Nothing
        Me.Btn_ClockwiseVideo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_ClockwiseVideo.DisabledImage = Nothing
        Me.Btn_ClockwiseVideo.DownImage = Nothing
        Me.Btn_ClockwiseVideo.HoverImage = Nothing
        Me.Btn_ClockwiseVideo.Location = New System.Drawing.Point(12, 202)
        Me.Btn_ClockwiseVideo.Name = "Btn_ClockwiseVideo"
        Me.Btn_ClockwiseVideo.NormalImage = Nothing
        Me.Btn_ClockwiseVideo.Size = New System.Drawing.Size(50, 26)
        Me.Btn_ClockwiseVideo.TabIndex = 233
        Me.Btn_ClockwiseVideo.TabStop = False
        Me.Btn_ClockwiseVideo.UpImage = Nothing
        '
        'Btn_AntiClockwiseVideo
        '
        Me.Btn_AntiClockwiseVideo.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton19_ImageType.DisableImage = Nothing
        WELVALIXImageButton19_ImageType.DownImage = Nothing
        WELVALIXImageButton19_ImageType.HoverImage = Nothing
        WELVALIXImageButton19_ImageType.NormalImage = Nothing
        WELVALIXImageButton19_ImageType.UpImage = Nothing
        Me.Btn_AntiClockwiseVideo.BackControlImage = WELVALIXImageButton19_ImageType
        Me.Btn_AntiClockwiseVideo.ButtonState = Nothing
        Me.Btn_AntiClockwiseVideo.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_AntiClockwiseVideo.DisabledImage = Nothing
        Me.Btn_AntiClockwiseVideo.DownImage = Nothing
        Me.Btn_AntiClockwiseVideo.HoverImage = Nothing
        Me.Btn_AntiClockwiseVideo.Location = New System.Drawing.Point(12, 234)
        Me.Btn_AntiClockwiseVideo.Name = "Btn_AntiClockwiseVideo"
        Me.Btn_AntiClockwiseVideo.NormalImage = Nothing
        Me.Btn_AntiClockwiseVideo.Size = New System.Drawing.Size(50, 26)
        Me.Btn_AntiClockwiseVideo.TabIndex = 234
        Me.Btn_AntiClockwiseVideo.TabStop = False
        Me.Btn_AntiClockwiseVideo.UpImage = Nothing
        '
        'Btn_TabTransition
        '
        Me.Btn_TabTransition.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton20_ImageType1.DisableImage = Nothing
        WELVALIXImageButton20_ImageType1.DownImage = Nothing
        WELVALIXImageButton20_ImageType1.HoverImage = Nothing
        WELVALIXImageButton20_ImageType1.NormalImage = Nothing
        WELVALIXImageButton20_ImageType1.UpImage = Nothing
        Me.Btn_TabTransition.BackControlImage = WELVALIXImageButton20_ImageType1
        Me.Btn_TabTransition.ButtonState = Nothing
        Me.Btn_TabTransition.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TabTransition.DisabledImage = Nothing
        Me.Btn_TabTransition.DownImage = Nothing
        Me.Btn_TabTransition.HoverImage = Nothing
        Me.Btn_TabTransition.Location = New System.Drawing.Point(12, 274)
        Me.Btn_TabTransition.Name = "Btn_TabTransition"
        Me.Btn_TabTransition.NormalImage = Nothing
        Me.Btn_TabTransition.Size = New System.Drawing.Size(50, 26)
        Me.Btn_TabTransition.TabIndex = 235
        Me.Btn_TabTransition.TabStop = False
        Me.Btn_TabTransition.UpImage = Nothing
        '
        'Btn_TabCrop
        '
        Me.Btn_TabCrop.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton21_ImageType1.DisableImage = Nothing
        WELVALIXImageButton21_ImageType1.DownImage = Nothing
        WELVALIXImageButton21_ImageType1.HoverImage = Nothing
        WELVALIXImageButton21_ImageType1.NormalImage = Nothing
        WELVALIXImageButton21_ImageType1.UpImage = Nothing
        Me.Btn_TabCrop.BackControlImage = WELVALIXImageButton21_ImageType1
        Me.Btn_TabCrop.ButtonState = Nothing
        Me.Btn_TabCrop.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TabCrop.DisabledImage = Nothing
        Me.Btn_TabCrop.DownImage = Nothing
        Me.Btn_TabCrop.HoverImage = Nothing
        Me.Btn_TabCrop.Location = New System.Drawing.Point(12, 306)
        Me.Btn_TabCrop.Name = "Btn_TabCrop"
        Me.Btn_TabCrop.NormalImage = Nothing
        Me.Btn_TabCrop.Size = New System.Drawing.Size(50, 26)
        Me.Btn_TabCrop.TabIndex = 236
        Me.Btn_TabCrop.TabStop = False
        Me.Btn_TabCrop.UpImage = Nothing
        '
        'Btn_TabEffect
        '
        Me.Btn_TabEffect.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton22_ImageType1.DisableImage = Nothing
        WELVALIXImageButton22_ImageType1.DownImage = Nothing
        WELVALIXImageButton22_ImageType1.HoverImage = Nothing
        WELVALIXImageButton22_ImageType1.NormalImage = Nothing
        WELVALIXImageButton22_ImageType1.UpImage = Nothing
        Me.Btn_TabEffect.BackControlImage = WELVALIXImageButton22_ImageType1
        Me.Btn_TabEffect.ButtonState = Nothing
        Me.Btn_TabEffect.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TabEffect.DisabledImage = Nothing
        Me.Btn_TabEffect.DownImage = Nothing
        Me.Btn_TabEffect.HoverImage = Nothing
        Me.Btn_TabEffect.Location = New System.Drawing.Point(12, 338)
        Me.Btn_TabEffect.Name = "Btn_TabEffect"
        Me.Btn_TabEffect.NormalImage = Nothing
        Me.Btn_TabEffect.Size = New System.Drawing.Size(50, 26)
        Me.Btn_TabEffect.TabIndex = 237
        Me.Btn_TabEffect.TabStop = False
        Me.Btn_TabEffect.UpImage = Nothing
        '
        'Btn_TabWatermark
        '
        Me.Btn_TabWatermark.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton23_ImageType1.DisableImage = Nothing
        WELVALIXImageButton23_ImageType1.DownImage = Nothing
        WELVALIXImageButton23_ImageType1.HoverImage = Nothing
        WELVALIXImageButton23_ImageType1.NormalImage = Nothing
        WELVALIXImageButton23_ImageType1.UpImage = Nothing
        Me.Btn_TabWatermark.BackControlImage = WELVALIXImageButton23_ImageType1
        Me.Btn_TabWatermark.ButtonState = Nothing
        Me.Btn_TabWatermark.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TabWatermark.DisabledImage = Nothing
        Me.Btn_TabWatermark.DownImage = Nothing
        Me.Btn_TabWatermark.HoverImage = Nothing
        Me.Btn_TabWatermark.Location = New System.Drawing.Point(12, 370)
        Me.Btn_TabWatermark.Name = "Btn_TabWatermark"
        Me.Btn_TabWatermark.NormalImage = Nothing
        Me.Btn_TabWatermark.Size = New System.Drawing.Size(50, 26)
        Me.Btn_TabWatermark.TabIndex = 238
        Me.Btn_TabWatermark.TabStop = False
        Me.Btn_TabWatermark.UpImage = Nothing
        '
        'Btn_Tab3DEffect
        '
        Me.Btn_Tab3DEffect.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton24_ImageType1.DisableImage = Nothing
        WELVALIXImageButton24_ImageType1.DownImage = Nothing
        WELVALIXImageButton24_ImageType1.HoverImage = Nothing
        WELVALIXImageButton24_ImageType1.NormalImage = Nothing
        WELVALIXImageButton24_ImageType1.UpImage = Nothing
        Me.Btn_Tab3DEffect.BackControlImage = WELVALIXImageButton24_ImageType1
        Me.Btn_Tab3DEffect.ButtonState = Nothing
        Me.Btn_Tab3DEffect.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Tab3DEffect.DisabledImage = Nothing
        Me.Btn_Tab3DEffect.DownImage = Nothing
        Me.Btn_Tab3DEffect.HoverImage = Nothing
        Me.Btn_Tab3DEffect.Location = New System.Drawing.Point(12, 406)
        Me.Btn_Tab3DEffect.Name = "Btn_Tab3DEffect"
        Me.Btn_Tab3DEffect.NormalImage = Nothing
        Me.Btn_Tab3DEffect.Size = New System.Drawing.Size(50, 26)
        Me.Btn_Tab3DEffect.TabIndex = 239
        Me.Btn_Tab3DEffect.TabStop = False
        Me.Btn_Tab3DEffect.UpImage = Nothing
        '
        'IMG_Glasses
        '
        Me.IMG_Glasses.BackColor = System.Drawing.Color.Aqua
        Me.IMG_Glasses.Location = New System.Drawing.Point(804, 75)
        Me.IMG_Glasses.Name = "IMG_Glasses"
        Me.IMG_Glasses.Size = New System.Drawing.Size(49, _minWidthHeight)
        Me.IMG_Glasses.TabIndex = 240
        Me.IMG_Glasses.Text = "WelvalixImageList1"
        '
        'Timer_Start
        '
        Me.Timer_Start.Enabled = True
        '
        'LabPlayerTime
        '
        Me.LabPlayerTime.AutoSize = True
        Me.LabPlayerTime.Location = New System.Drawing.Point(464, 9)
        Me.LabPlayerTime.Name = "LabPlayerTime"
        Me.LabPlayerTime.Size = New System.Drawing.Size(41, 13)
        Me.LabPlayerTime.TabIndex = 241
        Me.LabPlayerTime.Text = "PlayerTime"
        '
        'play_Bar
        '
        Me.play_Bar.AlwayChangeValue = False
        Me.play_Bar.AlwayShowProgressBtn = False
        Me.play_Bar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.play_Bar.CanChangeProgressByMouse = True
        Me.play_Bar.ElementOffset_X = 8
        Me.play_Bar.ForeColor = System.Drawing.Color.Transparent
        Me.play_Bar.ForeImage = Nothing
        Me.play_Bar.Location = New System.Drawing.Point(553, 113)
        Me.play_Bar.MaxValue = CType(100, Long)
        Me.play_Bar.Name = "play_Bar"
        Me.play_Bar.ProgressBackImage = Nothing
        Me.play_Bar.ProgressHeight = 3
        Me.play_Bar.ProgressWidth = 93
        Me.play_Bar.Size = New System.Drawing.Size(109, 17)
        Me.play_Bar.TabIndex = 242
        Me.play_Bar.Value = CType(0, Long)
        Me.play_Bar.ValueBtnColor = System.Drawing.Color.Red
        Me.play_Bar.ValueBtnImage = Nothing
        Me.play_Bar.ValueBtnRectangle = New System.Drawing.Rectangle(-1, 0, 17, 17)
        Me.play_Bar.ValueImageBtnDefault = Nothing
        Me.play_Bar.ValueImageBtnDisabled = Nothing
        Me.play_Bar.ValueImageBtnDown = Nothing
        Me.play_Bar.ValueImageBtnOn = Nothing
        '
        'Btn_TabAudioEffect
        '
        Me.Btn_TabAudioEffect.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton38_ImageType.DisableImage = Nothing
        WELVALIXImageButton38_ImageType.DownImage = Nothing
        WELVALIXImageButton38_ImageType.HoverImage = Nothing
        WELVALIXImageButton38_ImageType.NormalImage = Nothing
        WELVALIXImageButton38_ImageType.UpImage = Nothing
        Me.Btn_TabAudioEffect.BackControlImage = WELVALIXImageButton38_ImageType
        Me.Btn_TabAudioEffect.ButtonState = Nothing
        Me.Btn_TabAudioEffect.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_TabAudioEffect.DisabledImage = Nothing
        Me.Btn_TabAudioEffect.DownImage = Nothing
        Me.Btn_TabAudioEffect.HoverImage = Nothing
        Me.Btn_TabAudioEffect.Location = New System.Drawing.Point(12, 438)
        Me.Btn_TabAudioEffect.Name = "Btn_TabAudioEffect"
        Me.Btn_TabAudioEffect.NormalImage = Nothing
        Me.Btn_TabAudioEffect.Size = New System.Drawing.Size(50, 26)
        Me.Btn_TabAudioEffect.TabIndex = 243
        Me.Btn_TabAudioEffect.TabStop = False
        Me.Btn_TabAudioEffect.UpImage = Nothing
        '
        'ImgPList
        '
        Me.ImgPList.CanDelete = False
        Me.ImgPList.ElementImgSize = New System.Drawing.Size(48, 36)
        Me.ImgPList.ElementSpacing = 2
        Me.ImgPList.Location = New System.Drawing.Point(250, 14)
        Me.ImgPList.Name = "ImgPList"
        Me.ImgPList.PictureBoxBorderColorStr = Nothing
        Me.ImgPList.Size = New System.Drawing.Size(75, 24)
        Me.ImgPList.TabIndex = 244
        '
        'FrmEditVideo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 692)
        Me.Controls.Add(Me.ImgPList)
        Me.Controls.Add(Me.Btn_TabAudioEffect)
        Me.Controls.Add(Me.play_Bar)
        Me.Controls.Add(Me.LabPlayerTime)
        Me.Controls.Add(Me.IMG_Glasses)
        Me.Controls.Add(Me.Btn_Tab3DEffect)
        Me.Controls.Add(Me.Btn_TabWatermark)
        Me.Controls.Add(Me.Btn_TabEffect)
        Me.Controls.Add(Me.Btn_TabCrop)
        Me.Controls.Add(Me.Btn_TabTransition)
        Me.Controls.Add(Me.Btn_AntiClockwiseVideo)
        Me.Controls.Add(Me.Btn_ClockwiseVideo)
        Me.Controls.Add(Me.Btn_VerticalVideo)
        Me.Controls.Add(Me.Btn_HorizontalVideo)
        Me.Controls.Add(Me.Btn_Pause)
        Me.Controls.Add(Me.Btn_Play)
        Me.Controls.Add(Me.Btn_Stop)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Pan_TabTransition)
        Me.Controls.Add(Me.Pan_TabWatermark)
        Me.Controls.Add(Me.Pan_TabAudioEffect)
        Me.Controls.Add(Me.Pan_Tab3DEffect)
        Me.Controls.Add(Me.Pan_TabEffect)
        Me.Controls.Add(Me.LabTitle)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Pan_TabCrop)
        Me.Controls.Add(Me.pic_playaudio)
        Me.Controls.Add(Me.Pan_Original)
        Me.Controls.Add(Me.Pan_Output)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmEditVideo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit:"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Pan_Output, 0)
        Me.Controls.SetChildIndex(Me.Pan_Original, 0)
        Me.Controls.SetChildIndex(Me.pic_playaudio, 0)
        Me.Controls.SetChildIndex(Me.Pan_TabCrop, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.BtnMin, 0)
        Me.Controls.SetChildIndex(Me.LabTitle, 0)
        Me.Controls.SetChildIndex(Me.Pan_TabEffect, 0)
        Me.Controls.SetChildIndex(Me.Pan_Tab3DEffect, 0)
        Me.Controls.SetChildIndex(Me.Pan_TabAudioEffect, 0)
        Me.Controls.SetChildIndex(Me.Pan_TabWatermark, 0)
        Me.Controls.SetChildIndex(Me.Pan_TabTransition, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.Btn_Stop, 0)
        Me.Controls.SetChildIndex(Me.Btn_Play, 0)
        Me.Controls.SetChildIndex(Me.Btn_Pause, 0)
        Me.Controls.SetChildIndex(Me.Btn_HorizontalVideo, 0)
        Me.Controls.SetChildIndex(Me.Btn_VerticalVideo, 0)
        Me.Controls.SetChildIndex(Me.Btn_ClockwiseVideo, 0)
        Me.Controls.SetChildIndex(Me.Btn_AntiClockwiseVideo, 0)
        Me.Controls.SetChildIndex(Me.Btn_TabTransition, 0)
        Me.Controls.SetChildIndex(Me.Btn_TabCrop, 0)
        Me.Controls.SetChildIndex(Me.Btn_TabEffect, 0)
        Me.Controls.SetChildIndex(Me.Btn_TabWatermark, 0)
        Me.Controls.SetChildIndex(Me.Btn_Tab3DEffect, 0)
        Me.Controls.SetChildIndex(Me.IMG_Glasses, 0)
        Me.Controls.SetChildIndex(Me.LabPlayerTime, 0)
        Me.Controls.SetChildIndex(Me.play_Bar, 0)
        Me.Controls.SetChildIndex(Me.Btn_TabAudioEffect, 0)
        Me.Controls.SetChildIndex(Me.ImgPList, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.pic_playaudio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_TabCrop.ResumeLayout(False)
        CType(Me.Btn_CropReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_Bottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_Top, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_TabEffect.ResumeLayout(False)
        CType(Me.Btn_EffectReset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Tab3DEffect.ResumeLayout(False)
        CType(Me.Btn_effectReset3D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_TabAudioEffect.ResumeLayout(False)
        CType(Me.Btn_SetFadeInDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetFadeInUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_subVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_addVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetFadeOutDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetFadeOutUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_audioReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ShowFadeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ShowFadeIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_TabWatermark.ResumeLayout(False)
        Me.Pan_TabWatermark.PerformLayout()
        CType(Me.Btn_Applytoall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_AntiClockwiseWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_HorizontalWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_ClockwiseWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_VerticalWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_ImageWater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_WaterFont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_TabTransition.ResumeLayout(False)
        CType(Me.Btn_TranSetFadeInDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TranSetFadeInUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TranSetFadeOutDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TranSetFadeOutUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_TranReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_TranShowFadeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_TranShowFadeIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Pause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Play, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_HorizontalVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_VerticalVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_ClockwiseVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_AntiClockwiseVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TabTransition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TabCrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TabEffect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TabWatermark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Tab3DEffect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_TabAudioEffect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
