<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTrim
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
        Me.components = New System.ComponentModel.Container()
        Dim ImageType3 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType21 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType4 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType12 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType16 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType20 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType18 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType24 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType5 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType6 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType15 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType17 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType7 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType8 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType19 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType23 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType22 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton()
        Me.BtnMin = New WELVALIX.Controls.WELVALIXImageButton()
        Me.PanelPlay = New System.Windows.Forms.Panel()
        Me.Btn_PlayClip = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetEndTimeOk = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetEndTimeByPlay = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetStartTimeByPlay = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Stop = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Play = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Pause = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_MoveEndTime = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_MoveStartTime = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetStartTimeOk = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetEndTimeDown = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetEndTimeUp = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetStartTimeDown = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_SetStartTimeUp = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_AddClip = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_DelClip = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Lab_ShowStartTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_ShowEndTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_SetStartTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.lab_SetEndTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.Pic_ShowEndTime = New System.Windows.Forms.PictureBox()
        Me.Pic_ShowStartTime = New System.Windows.Forms.PictureBox()
        Me.Timer_Start = New System.Windows.Forms.Timer(Me.components)
        Me.Lab_TitleName = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_TitleStartTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_TitleEndTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_TitleTimeLangth = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_TrimNum = New WELVALIX.Controls.WELVALIXLabel()
        Me.Chk_MergeFiles = New WELVALIX.Controls.WELVALIXCheckButton(Me.components)
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton()
        Me.play_Bar = New WELVALIX.Controls.PlayProgressBar()
        Me.play_Progress = New System.Windows.Forms.Timer(Me.components)
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel()
        Me.ImgPList = New AVCHDConverter.ImagePreviewList()
        Me.TrimItemsListView = New AVCHDConverter.TrimListView()
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_PlayClip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetEndTimeOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetEndTimeByPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetStartTimeByPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Play, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Pause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_MoveEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_MoveStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetStartTimeOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetEndTimeDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetEndTimeUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetStartTimeDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_SetStartTimeUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_AddClip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_DelClip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ShowEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ShowStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic_main
        '
        Me.pic_main.Size = New System.Drawing.Size(10, 21)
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
        ImageType3.DisableImage = Nothing
        ImageType3.DownImage = Nothing
        ImageType3.HoverImage = Nothing
        ImageType3.NormalImage = Nothing
        ImageType3.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = ImageType3
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(751, 9)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 1
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'BtnMin
        '
        Me.BtnMin.BackColor = System.Drawing.Color.Transparent
        ImageType1.DisableImage = Nothing
        ImageType1.DownImage = Nothing
        ImageType1.HoverImage = Nothing
        ImageType1.NormalImage = Nothing
        ImageType1.UpImage = Nothing
        Me.BtnMin.BackControlImage = ImageType1
        Me.BtnMin.ButtonState = Nothing
        Me.BtnMin.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnMin.DisabledImage = Nothing
        Me.BtnMin.DownImage = Nothing
        Me.BtnMin.HoverImage = Nothing
        Me.BtnMin.Location = New System.Drawing.Point(680, 9)
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.NormalImage = Nothing
        Me.BtnMin.Size = New System.Drawing.Size(65, 26)
        Me.BtnMin.TabIndex = 2
        Me.BtnMin.TabStop = False
        Me.BtnMin.UpImage = Nothing
        '
        'PanelPlay
        '
        Me.PanelPlay.BackColor = System.Drawing.Color.Black
        Me.PanelPlay.Location = New System.Drawing.Point(145, 89)
        Me.PanelPlay.Name = "PanelPlay"
        Me.PanelPlay.Size = New System.Drawing.Size(494, 170)
        Me.PanelPlay.TabIndex = 150
        '
        'Btn_PlayClip
        '
        Me.Btn_PlayClip.BackColor = System.Drawing.Color.Transparent
        ImageType21.DisableImage = Nothing
        ImageType21.DownImage = Nothing
        ImageType21.HoverImage = Nothing
        ImageType21.NormalImage = Nothing
        ImageType21.UpImage = Nothing
        Me.Btn_PlayClip.BackControlImage = ImageType21
        Me.Btn_PlayClip.ButtonState = Nothing
        Me.Btn_PlayClip.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_PlayClip.DisabledImage = Nothing
        Me.Btn_PlayClip.DownImage = Nothing
        Me.Btn_PlayClip.HoverImage = Nothing
        Me.Btn_PlayClip.Location = New System.Drawing.Point(286, 366)
        Me.Btn_PlayClip.Name = "Btn_PlayClip"
        Me.Btn_PlayClip.NormalImage = Nothing
        Me.Btn_PlayClip.Size = New System.Drawing.Size(65, 26)
        Me.Btn_PlayClip.TabIndex = 151
        Me.Btn_PlayClip.TabStop = False
        Me.Btn_PlayClip.UpImage = Nothing
        '
        'Btn_SetEndTimeOk
        '
        Me.Btn_SetEndTimeOk.BackColor = System.Drawing.Color.Transparent
        ImageType4.DisableImage = Nothing
        ImageType4.DownImage = Nothing
        ImageType4.HoverImage = Nothing
        ImageType4.NormalImage = Nothing
        ImageType4.UpImage = Nothing
        Me.Btn_SetEndTimeOk.BackControlImage = ImageType4
        Me.Btn_SetEndTimeOk.ButtonState = Nothing
        Me.Btn_SetEndTimeOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetEndTimeOk.DisabledImage = Nothing
        Me.Btn_SetEndTimeOk.DownImage = Nothing
        Me.Btn_SetEndTimeOk.HoverImage = Nothing
        Me.Btn_SetEndTimeOk.Location = New System.Drawing.Point(764, 313)
        Me.Btn_SetEndTimeOk.Name = "Btn_SetEndTimeOk"
        Me.Btn_SetEndTimeOk.NormalImage = Nothing
        Me.Btn_SetEndTimeOk.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetEndTimeOk.TabIndex = 152
        Me.Btn_SetEndTimeOk.TabStop = False
        Me.Btn_SetEndTimeOk.Text = "SetEndTimeOk"
        Me.Btn_SetEndTimeOk.UpImage = Nothing
        '
        'Btn_SetEndTimeByPlay
        '
        Me.Btn_SetEndTimeByPlay.BackColor = System.Drawing.Color.Transparent
        ImageType12.DisableImage = Nothing
        ImageType12.DownImage = Nothing
        ImageType12.HoverImage = Nothing
        ImageType12.NormalImage = Nothing
        ImageType12.UpImage = Nothing
        Me.Btn_SetEndTimeByPlay.BackControlImage = ImageType12
        Me.Btn_SetEndTimeByPlay.ButtonState = Nothing
        Me.Btn_SetEndTimeByPlay.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetEndTimeByPlay.DisabledImage = Nothing
        Me.Btn_SetEndTimeByPlay.DownImage = Nothing
        Me.Btn_SetEndTimeByPlay.HoverImage = Nothing
        Me.Btn_SetEndTimeByPlay.Location = New System.Drawing.Point(376, 321)
        Me.Btn_SetEndTimeByPlay.Name = "Btn_SetEndTimeByPlay"
        Me.Btn_SetEndTimeByPlay.NormalImage = Nothing
        Me.Btn_SetEndTimeByPlay.Size = New System.Drawing.Size(84, 26)
        Me.Btn_SetEndTimeByPlay.TabIndex = 153
        Me.Btn_SetEndTimeByPlay.TabStop = False
        Me.Btn_SetEndTimeByPlay.UpImage = Nothing
        '
        'Btn_SetStartTimeByPlay
        '
        Me.Btn_SetStartTimeByPlay.BackColor = System.Drawing.Color.Transparent
        ImageType16.DisableImage = Nothing
        ImageType16.DownImage = Nothing
        ImageType16.HoverImage = Nothing
        ImageType16.NormalImage = Nothing
        ImageType16.UpImage = Nothing
        Me.Btn_SetStartTimeByPlay.BackControlImage = ImageType16
        Me.Btn_SetStartTimeByPlay.ButtonState = Nothing
        Me.Btn_SetStartTimeByPlay.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetStartTimeByPlay.DisabledImage = Nothing
        Me.Btn_SetStartTimeByPlay.DownImage = Nothing
        Me.Btn_SetStartTimeByPlay.HoverImage = Nothing
        Me.Btn_SetStartTimeByPlay.Location = New System.Drawing.Point(266, 321)
        Me.Btn_SetStartTimeByPlay.Name = "Btn_SetStartTimeByPlay"
        Me.Btn_SetStartTimeByPlay.NormalImage = Nothing
        Me.Btn_SetStartTimeByPlay.Size = New System.Drawing.Size(100, 26)
        Me.Btn_SetStartTimeByPlay.TabIndex = 154
        Me.Btn_SetStartTimeByPlay.TabStop = False
        Me.Btn_SetStartTimeByPlay.UpImage = Nothing
        '
        'Btn_Stop
        '
        Me.Btn_Stop.BackColor = System.Drawing.Color.Transparent
        ImageType20.DisableImage = Nothing
        ImageType20.DownImage = Nothing
        ImageType20.HoverImage = Nothing
        ImageType20.NormalImage = Nothing
        ImageType20.UpImage = Nothing
        Me.Btn_Stop.BackControlImage = ImageType20
        Me.Btn_Stop.ButtonState = Nothing
        Me.Btn_Stop.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Stop.DisabledImage = Nothing
        Me.Btn_Stop.DownImage = Nothing
        Me.Btn_Stop.HoverImage = Nothing
        Me.Btn_Stop.Location = New System.Drawing.Point(179, 321)
        Me.Btn_Stop.Name = "Btn_Stop"
        Me.Btn_Stop.NormalImage = Nothing
        Me.Btn_Stop.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Stop.TabIndex = 155
        Me.Btn_Stop.TabStop = False
        Me.Btn_Stop.UpImage = Nothing
        '
        'Btn_Play
        '
        Me.Btn_Play.BackColor = System.Drawing.Color.Transparent
        ImageType18.DisableImage = Nothing
        ImageType18.DownImage = Nothing
        ImageType18.HoverImage = Nothing
        ImageType18.NormalImage = Nothing
        ImageType18.UpImage = Nothing
        Me.Btn_Play.BackControlImage = ImageType18
        Me.Btn_Play.ButtonState = Nothing
        Me.Btn_Play.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Play.DisabledImage = Nothing
        Me.Btn_Play.DownImage = Nothing
        Me.Btn_Play.HoverImage = Nothing
        Me.Btn_Play.Location = New System.Drawing.Point(96, 321)
        Me.Btn_Play.Name = "Btn_Play"
        Me.Btn_Play.NormalImage = Nothing
        Me.Btn_Play.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Play.TabIndex = 156
        Me.Btn_Play.TabStop = False
        Me.Btn_Play.UpImage = Nothing
        '
        'Btn_Pause
        '
        Me.Btn_Pause.BackColor = System.Drawing.Color.Transparent
        ImageType24.DisableImage = Nothing
        ImageType24.DownImage = Nothing
        ImageType24.HoverImage = Nothing
        ImageType24.NormalImage = Nothing
        ImageType24.UpImage = Nothing
        Me.Btn_Pause.BackControlImage = ImageType24
        Me.Btn_Pause.ButtonState = Nothing
        Me.Btn_Pause.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Pause.DisabledImage = Nothing
        Me.Btn_Pause.DownImage = Nothing
        Me.Btn_Pause.HoverImage = Nothing
        Me.Btn_Pause.Location = New System.Drawing.Point(25, 321)
        Me.Btn_Pause.Name = "Btn_Pause"
        Me.Btn_Pause.NormalImage = Nothing
        Me.Btn_Pause.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Pause.TabIndex = 157
        Me.Btn_Pause.TabStop = False
        Me.Btn_Pause.UpImage = Nothing
        '
        'Btn_MoveEndTime
        '
        Me.Btn_MoveEndTime.BackColor = System.Drawing.Color.Transparent
        ImageType5.DisableImage = Nothing
        ImageType5.DownImage = Nothing
        ImageType5.HoverImage = Nothing
        ImageType5.NormalImage = Nothing
        ImageType5.UpImage = Nothing
        Me.Btn_MoveEndTime.BackControlImage = ImageType5
        Me.Btn_MoveEndTime.ButtonState = Nothing
        Me.Btn_MoveEndTime.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_MoveEndTime.DisabledImage = Nothing
        Me.Btn_MoveEndTime.DownImage = Nothing
        Me.Btn_MoveEndTime.HoverImage = Nothing
        Me.Btn_MoveEndTime.Location = New System.Drawing.Point(233, 265)
        Me.Btn_MoveEndTime.Name = "Btn_MoveEndTime"
        Me.Btn_MoveEndTime.NormalImage = Nothing
        Me.Btn_MoveEndTime.Size = New System.Drawing.Size(65, 26)
        Me.Btn_MoveEndTime.TabIndex = 158
        Me.Btn_MoveEndTime.TabStop = False
        Me.Btn_MoveEndTime.UpImage = Nothing
        '
        'Btn_MoveStartTime
        '
        Me.Btn_MoveStartTime.BackColor = System.Drawing.Color.Transparent
        ImageType6.DisableImage = Nothing
        ImageType6.DownImage = Nothing
        ImageType6.HoverImage = Nothing
        ImageType6.NormalImage = Nothing
        ImageType6.UpImage = Nothing
        Me.Btn_MoveStartTime.BackControlImage = ImageType6
        Me.Btn_MoveStartTime.ButtonState = Nothing
        Me.Btn_MoveStartTime.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_MoveStartTime.DisabledImage = Nothing
        Me.Btn_MoveStartTime.DownImage = Nothing
        Me.Btn_MoveStartTime.HoverImage = Nothing
        Me.Btn_MoveStartTime.Location = New System.Drawing.Point(145, 265)
        Me.Btn_MoveStartTime.Name = "Btn_MoveStartTime"
        Me.Btn_MoveStartTime.NormalImage = Nothing
        Me.Btn_MoveStartTime.Size = New System.Drawing.Size(65, 26)
        Me.Btn_MoveStartTime.TabIndex = 159
        Me.Btn_MoveStartTime.TabStop = False
        Me.Btn_MoveStartTime.UpImage = Nothing
        '
        'Btn_SetStartTimeOk
        '
        Me.Btn_SetStartTimeOk.BackColor = System.Drawing.Color.Transparent
        ImageType2.DisableImage = Nothing
        ImageType2.DownImage = Nothing
        ImageType2.HoverImage = Nothing
        ImageType2.NormalImage = Nothing
        ImageType2.UpImage = Nothing
        Me.Btn_SetStartTimeOk.BackControlImage = ImageType2
        Me.Btn_SetStartTimeOk.ButtonState = Nothing
        Me.Btn_SetStartTimeOk.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetStartTimeOk.DisabledImage = Nothing
        Me.Btn_SetStartTimeOk.DownImage = Nothing
        Me.Btn_SetStartTimeOk.HoverImage = Nothing
        Me.Btn_SetStartTimeOk.Location = New System.Drawing.Point(764, 281)
        Me.Btn_SetStartTimeOk.Name = "Btn_SetStartTimeOk"
        Me.Btn_SetStartTimeOk.NormalImage = Nothing
        Me.Btn_SetStartTimeOk.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetStartTimeOk.TabIndex = 161
        Me.Btn_SetStartTimeOk.TabStop = False
        Me.Btn_SetStartTimeOk.Text = "SetStartTimeOk"
        Me.Btn_SetStartTimeOk.UpImage = Nothing
        '
        'Btn_SetEndTimeDown
        '
        Me.Btn_SetEndTimeDown.BackColor = System.Drawing.Color.Transparent
        ImageType15.DisableImage = Nothing
        ImageType15.DownImage = Nothing
        ImageType15.HoverImage = Nothing
        ImageType15.NormalImage = Nothing
        ImageType15.UpImage = Nothing
        Me.Btn_SetEndTimeDown.BackControlImage = ImageType15
        Me.Btn_SetEndTimeDown.ButtonState = Nothing
        Me.Btn_SetEndTimeDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetEndTimeDown.DisabledImage = Nothing
        Me.Btn_SetEndTimeDown.DownImage = Nothing
        Me.Btn_SetEndTimeDown.HoverImage = Nothing
        Me.Btn_SetEndTimeDown.Location = New System.Drawing.Point(655, 386)
        Me.Btn_SetEndTimeDown.Name = "Btn_SetEndTimeDown"
        Me.Btn_SetEndTimeDown.NormalImage = Nothing
        Me.Btn_SetEndTimeDown.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetEndTimeDown.TabIndex = 162
        Me.Btn_SetEndTimeDown.TabStop = False
        Me.Btn_SetEndTimeDown.UpImage = Nothing
        '
        'Btn_SetEndTimeUp
        '
        Me.Btn_SetEndTimeUp.BackColor = System.Drawing.Color.Transparent
        ImageType17.DisableImage = Nothing
        ImageType17.DownImage = Nothing
        ImageType17.HoverImage = Nothing
        ImageType17.NormalImage = Nothing
        ImageType17.UpImage = Nothing
        Me.Btn_SetEndTimeUp.BackControlImage = ImageType17
        Me.Btn_SetEndTimeUp.ButtonState = Nothing
        Me.Btn_SetEndTimeUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetEndTimeUp.DisabledImage = Nothing
        Me.Btn_SetEndTimeUp.DownImage = Nothing
        Me.Btn_SetEndTimeUp.HoverImage = Nothing
        Me.Btn_SetEndTimeUp.Location = New System.Drawing.Point(655, 352)
        Me.Btn_SetEndTimeUp.Name = "Btn_SetEndTimeUp"
        Me.Btn_SetEndTimeUp.NormalImage = Nothing
        Me.Btn_SetEndTimeUp.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetEndTimeUp.TabIndex = 163
        Me.Btn_SetEndTimeUp.TabStop = False
        Me.Btn_SetEndTimeUp.UpImage = Nothing
        '
        'Btn_SetStartTimeDown
        '
        Me.Btn_SetStartTimeDown.BackColor = System.Drawing.Color.Transparent
        ImageType7.DisableImage = Nothing
        ImageType7.DownImage = Nothing
        ImageType7.HoverImage = Nothing
        ImageType7.NormalImage = Nothing
        ImageType7.UpImage = Nothing
        Me.Btn_SetStartTimeDown.BackControlImage = ImageType7
        Me.Btn_SetStartTimeDown.ButtonState = Nothing
        Me.Btn_SetStartTimeDown.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetStartTimeDown.DisabledImage = Nothing
        Me.Btn_SetStartTimeDown.DownImage = Nothing
        Me.Btn_SetStartTimeDown.HoverImage = Nothing
        Me.Btn_SetStartTimeDown.Location = New System.Drawing.Point(655, 317)
        Me.Btn_SetStartTimeDown.Name = "Btn_SetStartTimeDown"
        Me.Btn_SetStartTimeDown.NormalImage = Nothing
        Me.Btn_SetStartTimeDown.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetStartTimeDown.TabIndex = 164
        Me.Btn_SetStartTimeDown.TabStop = False
        Me.Btn_SetStartTimeDown.UpImage = Nothing
        '
        'Btn_SetStartTimeUp
        '
        Me.Btn_SetStartTimeUp.BackColor = System.Drawing.Color.Transparent
        ImageType8.DisableImage = Nothing
        ImageType8.DownImage = Nothing
        ImageType8.HoverImage = Nothing
        ImageType8.NormalImage = Nothing
        ImageType8.UpImage = Nothing
        Me.Btn_SetStartTimeUp.BackControlImage = ImageType8
        Me.Btn_SetStartTimeUp.ButtonState = Nothing
        Me.Btn_SetStartTimeUp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_SetStartTimeUp.DisabledImage = Nothing
        Me.Btn_SetStartTimeUp.DownImage = Nothing
        Me.Btn_SetStartTimeUp.HoverImage = Nothing
        Me.Btn_SetStartTimeUp.Location = New System.Drawing.Point(655, 281)
        Me.Btn_SetStartTimeUp.Name = "Btn_SetStartTimeUp"
        Me.Btn_SetStartTimeUp.NormalImage = Nothing
        Me.Btn_SetStartTimeUp.Size = New System.Drawing.Size(65, 26)
        Me.Btn_SetStartTimeUp.TabIndex = 165
        Me.Btn_SetStartTimeUp.TabStop = False
        Me.Btn_SetStartTimeUp.UpImage = Nothing
        '
        'Btn_AddClip
        '
        Me.Btn_AddClip.BackColor = System.Drawing.Color.Transparent
        ImageType19.DisableImage = Nothing
        ImageType19.DownImage = Nothing
        ImageType19.HoverImage = Nothing
        ImageType19.NormalImage = Nothing
        ImageType19.UpImage = Nothing
        Me.Btn_AddClip.BackControlImage = ImageType19
        Me.Btn_AddClip.ButtonState = Nothing
        Me.Btn_AddClip.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_AddClip.DisabledImage = Nothing
        Me.Btn_AddClip.DownImage = Nothing
        Me.Btn_AddClip.HoverImage = Nothing
        Me.Btn_AddClip.Location = New System.Drawing.Point(428, 366)
        Me.Btn_AddClip.Name = "Btn_AddClip"
        Me.Btn_AddClip.NormalImage = Nothing
        Me.Btn_AddClip.Size = New System.Drawing.Size(65, 26)
        Me.Btn_AddClip.TabIndex = 166
        Me.Btn_AddClip.TabStop = False
        Me.Btn_AddClip.UpImage = Nothing
        '
        'Btn_DelClip
        '
        Me.Btn_DelClip.BackColor = System.Drawing.Color.Transparent
        ImageType23.DisableImage = Nothing
        ImageType23.DownImage = Nothing
        ImageType23.HoverImage = Nothing
        ImageType23.NormalImage = Nothing
        ImageType23.UpImage = Nothing
        Me.Btn_DelClip.BackControlImage = ImageType23
        Me.Btn_DelClip.ButtonState = Nothing
        Me.Btn_DelClip.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_DelClip.DisabledImage = Nothing
        Me.Btn_DelClip.DownImage = Nothing
        Me.Btn_DelClip.HoverImage = Nothing
        Me.Btn_DelClip.Location = New System.Drawing.Point(357, 366)
        Me.Btn_DelClip.Name = "Btn_DelClip"
        Me.Btn_DelClip.NormalImage = Nothing
        Me.Btn_DelClip.Size = New System.Drawing.Size(65, 26)
        Me.Btn_DelClip.TabIndex = 167
        Me.Btn_DelClip.TabStop = False
        Me.Btn_DelClip.UpImage = Nothing
        '
        'Lab_ShowStartTime
        '
        Me.Lab_ShowStartTime.BackColor = System.Drawing.Color.Transparent
        Me.Lab_ShowStartTime.Location = New System.Drawing.Point(570, 286)
        Me.Lab_ShowStartTime.Name = "Lab_ShowStartTime"
        Me.Lab_ShowStartTime.Size = New System.Drawing.Size(79, 13)
        Me.Lab_ShowStartTime.TabIndex = 206
        Me.Lab_ShowStartTime.Text = "ShowStartTime"
        '
        'Lab_ShowEndTime
        '
        Me.Lab_ShowEndTime.BackColor = System.Drawing.Color.Transparent
        Me.Lab_ShowEndTime.Location = New System.Drawing.Point(570, 310)
        Me.Lab_ShowEndTime.Name = "Lab_ShowEndTime"
        Me.Lab_ShowEndTime.Size = New System.Drawing.Size(79, 13)
        Me.Lab_ShowEndTime.TabIndex = 207
        Me.Lab_ShowEndTime.Text = "ShowEndTime"
        '
        'Lab_SetStartTime
        '
        Me.Lab_SetStartTime.BackColor = System.Drawing.Color.Transparent
        Me.Lab_SetStartTime.Location = New System.Drawing.Point(570, 334)
        Me.Lab_SetStartTime.Name = "Lab_SetStartTime"
        Me.Lab_SetStartTime.Size = New System.Drawing.Size(69, 13)
        Me.Lab_SetStartTime.TabIndex = 208
        Me.Lab_SetStartTime.Text = "SetStartTime"
        '
        'lab_SetEndTime
        '
        Me.lab_SetEndTime.BackColor = System.Drawing.Color.Transparent
        Me.lab_SetEndTime.Location = New System.Drawing.Point(570, 357)
        Me.lab_SetEndTime.Name = "lab_SetEndTime"
        Me.lab_SetEndTime.Size = New System.Drawing.Size(73, 13)
        Me.lab_SetEndTime.TabIndex = 209
        Me.lab_SetEndTime.Text = "ShowEndTime"
        '
        'Pic_ShowEndTime
        '
        Me.Pic_ShowEndTime.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ShowEndTime.Location = New System.Drawing.Point(499, 348)
        Me.Pic_ShowEndTime.Name = "Pic_ShowEndTime"
        Me.Pic_ShowEndTime.Size = New System.Drawing.Size(65, 21)
        Me.Pic_ShowEndTime.TabIndex = 210
        Me.Pic_ShowEndTime.TabStop = False
        '
        'Pic_ShowStartTime
        '
        Me.Pic_ShowStartTime.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ShowStartTime.Location = New System.Drawing.Point(499, 321)
        Me.Pic_ShowStartTime.Name = "Pic_ShowStartTime"
        Me.Pic_ShowStartTime.Size = New System.Drawing.Size(65, 21)
        Me.Pic_ShowStartTime.TabIndex = 211
        Me.Pic_ShowStartTime.TabStop = False
        '
        'Timer_Start
        '
        Me.Timer_Start.Enabled = True
        '
        'Lab_TitleName
        '
        Me.Lab_TitleName.BackColor = System.Drawing.Color.Transparent
        Me.Lab_TitleName.Location = New System.Drawing.Point(226, 428)
        Me.Lab_TitleName.Name = "Lab_TitleName"
        Me.Lab_TitleName.Size = New System.Drawing.Size(73, 13)
        Me.Lab_TitleName.TabIndex = 212
        Me.Lab_TitleName.Text = "TitleName"
        '
        'Lab_TitleStartTime
        '
        Me.Lab_TitleStartTime.BackColor = System.Drawing.Color.Transparent
        Me.Lab_TitleStartTime.Location = New System.Drawing.Point(311, 428)
        Me.Lab_TitleStartTime.Name = "Lab_TitleStartTime"
        Me.Lab_TitleStartTime.Size = New System.Drawing.Size(73, 13)
        Me.Lab_TitleStartTime.TabIndex = 213
        Me.Lab_TitleStartTime.Text = "TitleStartTime"
        '
        'Lab_TitleEndTime
        '
        Me.Lab_TitleEndTime.BackColor = System.Drawing.Color.Transparent
        Me.Lab_TitleEndTime.Location = New System.Drawing.Point(420, 428)
        Me.Lab_TitleEndTime.Name = "Lab_TitleEndTime"
        Me.Lab_TitleEndTime.Size = New System.Drawing.Size(73, 13)
        Me.Lab_TitleEndTime.TabIndex = 214
        Me.Lab_TitleEndTime.Text = "TitleEndTime"
        '
        'Lab_TitleTimeLangth
        '
        Me.Lab_TitleTimeLangth.BackColor = System.Drawing.Color.Transparent
        Me.Lab_TitleTimeLangth.Location = New System.Drawing.Point(499, 428)
        Me.Lab_TitleTimeLangth.Name = "Lab_TitleTimeLangth"
        Me.Lab_TitleTimeLangth.Size = New System.Drawing.Size(73, 13)
        Me.Lab_TitleTimeLangth.TabIndex = 215
        Me.Lab_TitleTimeLangth.Text = "TitleTimeLangth"
        '
        'Lab_TrimNum
        '
        Me.Lab_TrimNum.BackColor = System.Drawing.Color.Transparent
        Me.Lab_TrimNum.Location = New System.Drawing.Point(156, 428)
        Me.Lab_TrimNum.Name = "Lab_TrimNum"
        Me.Lab_TrimNum.Size = New System.Drawing.Size(73, 13)
        Me.Lab_TrimNum.TabIndex = 216
        Me.Lab_TrimNum.Text = "Clip:1 Segments(Total)"
        '
        'Chk_MergeFiles
        '
        Me.Chk_MergeFiles.AutoSize = True
        Me.Chk_MergeFiles.BackColor = System.Drawing.Color.Transparent
        Me.Chk_MergeFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chk_MergeFiles.Location = New System.Drawing.Point(25, 525)
        Me.Chk_MergeFiles.Name = "Chk_MergeFiles"
        Me.Chk_MergeFiles.NoBtnDisabled = Nothing
        Me.Chk_MergeFiles.NoBtnMouseDown = Nothing
        Me.Chk_MergeFiles.NoBtnMouseOn = Nothing
        Me.Chk_MergeFiles.NoBtnNormal = Nothing
        Me.Chk_MergeFiles.Size = New System.Drawing.Size(74, 17)
        Me.Chk_MergeFiles.TabIndex = 217
        Me.Chk_MergeFiles.Text = "mergeFiles"
        Me.Chk_MergeFiles.UseVisualStyleBackColor = False
        Me.Chk_MergeFiles.YesBtnDisabled = Nothing
        Me.Chk_MergeFiles.YesBtnMouseDown = Nothing
        Me.Chk_MergeFiles.YesBtnMouseOn = Nothing
        Me.Chk_MergeFiles.YesBtnNormal = Nothing
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        ImageType22.DisableImage = Nothing
        ImageType22.DownImage = Nothing
        ImageType22.HoverImage = Nothing
        ImageType22.NormalImage = Nothing
        ImageType22.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = ImageType22
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(655, 525)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 218
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'play_Bar
        '
        Me.play_Bar.AlwayChangeValue = False
        Me.play_Bar.AlwayShowProgressBtn = False
        Me.play_Bar.BackColor = System.Drawing.Color.Transparent
        Me.play_Bar.CanChangeProgressByMouse = True
        Me.play_Bar.ElementOffset_X = 7
        Me.play_Bar.ForeColor = System.Drawing.Color.Yellow
        Me.play_Bar.ForeImage = Nothing
        Me.play_Bar.Location = New System.Drawing.Point(335, 265)
        Me.play_Bar.MaxValue = CType(100, Long)
        Me.play_Bar.Name = "play_Bar"
        Me.play_Bar.ProgressBackImage = Nothing
        Me.play_Bar.ProgressHeight = 2
        Me.play_Bar.ProgressWidth = 134
        Me.play_Bar.Size = New System.Drawing.Size(148, 14)
        Me.play_Bar.TabIndex = 219
        Me.play_Bar.Value = CType(0, Long)
        Me.play_Bar.ValueBtnColor = System.Drawing.Color.Transparent
        Me.play_Bar.ValueBtnImage = Nothing
        Me.play_Bar.ValueBtnRectangle = New System.Drawing.Rectangle(0, 0, 14, 14)
        Me.play_Bar.ValueImageBtnDefault = Nothing
        Me.play_Bar.ValueImageBtnDisabled = Nothing
        Me.play_Bar.ValueImageBtnDown = Nothing
        Me.play_Bar.ValueImageBtnOn = Nothing
        '
        'play_Progress
        '
        Me.play_Progress.Enabled = True
        Me.play_Progress.Interval = 1000
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(51, 53)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 220
        Me.Lab_Title.Text = "Title"
        '
        'ImgPList
        '
        Me.ImgPList.CanDelete = False
        Me.ImgPList.ElementImgSize = New System.Drawing.Size(48, 36)
        Me.ImgPList.ElementSpacing = 2
        Me.ImgPList.Location = New System.Drawing.Point(145, 12)
        Me.ImgPList.Name = "ImgPList"
        Me.ImgPList.PictureBoxBorderColorStr = Nothing
        Me.ImgPList.Size = New System.Drawing.Size(445, 59)
        Me.ImgPList.TabIndex = 221
        '
        'TrimItemsListView
        '
        Me.TrimItemsListView.AutoScroll = True
        Me.TrimItemsListView.BackColor = System.Drawing.Color.Transparent
        Me.TrimItemsListView.ElementTIEndL = 0
        Me.TrimItemsListView.ElementTILengthL = 0
        Me.TrimItemsListView.ElementTIStartL = 0
        Me.TrimItemsListView.ElementTITtileL = 0
        Me.TrimItemsListView.ItemHeight = 18
        Me.TrimItemsListView.Location = New System.Drawing.Point(188, 411)
        Me.TrimItemsListView.MediaLength = CType(0, Long)
        Me.TrimItemsListView.Name = "TrimItemsListView"
        Me.TrimItemsListView.SelectedItem = Nothing
        Me.TrimItemsListView.SelectedItemColor = System.Drawing.Color.Empty
        Me.TrimItemsListView.Size = New System.Drawing.Size(293, 88)
        Me.TrimItemsListView.TabIndex = 160
        '
        'FrmTrim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(841, 597)
        Me.Controls.Add(Me.ImgPList)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.play_Bar)
        Me.Controls.Add(Me.TrimItemsListView)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Chk_MergeFiles)
        Me.Controls.Add(Me.Lab_TrimNum)
        Me.Controls.Add(Me.Lab_TitleTimeLangth)
        Me.Controls.Add(Me.Lab_TitleEndTime)
        Me.Controls.Add(Me.Lab_TitleStartTime)
        Me.Controls.Add(Me.Lab_TitleName)
        Me.Controls.Add(Me.Pic_ShowEndTime)
        Me.Controls.Add(Me.Pic_ShowStartTime)
        Me.Controls.Add(Me.lab_SetEndTime)
        Me.Controls.Add(Me.Lab_SetStartTime)
        Me.Controls.Add(Me.Lab_ShowEndTime)
        Me.Controls.Add(Me.Lab_ShowStartTime)
        Me.Controls.Add(Me.Btn_DelClip)
        Me.Controls.Add(Me.Btn_AddClip)
        Me.Controls.Add(Me.Btn_SetStartTimeUp)
        Me.Controls.Add(Me.Btn_SetStartTimeDown)
        Me.Controls.Add(Me.Btn_SetEndTimeUp)
        Me.Controls.Add(Me.Btn_SetEndTimeDown)
        Me.Controls.Add(Me.Btn_SetStartTimeOk)
        Me.Controls.Add(Me.Btn_MoveStartTime)
        Me.Controls.Add(Me.Btn_MoveEndTime)
        Me.Controls.Add(Me.Btn_Pause)
        Me.Controls.Add(Me.Btn_Play)
        Me.Controls.Add(Me.Btn_Stop)
        Me.Controls.Add(Me.Btn_SetStartTimeByPlay)
        Me.Controls.Add(Me.Btn_SetEndTimeByPlay)
        Me.Controls.Add(Me.Btn_SetEndTimeOk)
        Me.Controls.Add(Me.Btn_PlayClip)
        Me.Controls.Add(Me.PanelPlay)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmTrim"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmTrim"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.BtnMin, 0)
        Me.Controls.SetChildIndex(Me.PanelPlay, 0)
        Me.Controls.SetChildIndex(Me.Btn_PlayClip, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetEndTimeOk, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetEndTimeByPlay, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetStartTimeByPlay, 0)
        Me.Controls.SetChildIndex(Me.Btn_Stop, 0)
        Me.Controls.SetChildIndex(Me.Btn_Play, 0)
        Me.Controls.SetChildIndex(Me.Btn_Pause, 0)
        Me.Controls.SetChildIndex(Me.Btn_MoveEndTime, 0)
        Me.Controls.SetChildIndex(Me.Btn_MoveStartTime, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetStartTimeOk, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetEndTimeDown, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetEndTimeUp, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetStartTimeDown, 0)
        Me.Controls.SetChildIndex(Me.Btn_SetStartTimeUp, 0)
        Me.Controls.SetChildIndex(Me.Btn_AddClip, 0)
        Me.Controls.SetChildIndex(Me.Btn_DelClip, 0)
        Me.Controls.SetChildIndex(Me.Lab_ShowStartTime, 0)
        Me.Controls.SetChildIndex(Me.Lab_ShowEndTime, 0)
        Me.Controls.SetChildIndex(Me.Lab_SetStartTime, 0)
        Me.Controls.SetChildIndex(Me.lab_SetEndTime, 0)
        Me.Controls.SetChildIndex(Me.Pic_ShowStartTime, 0)
        Me.Controls.SetChildIndex(Me.Pic_ShowEndTime, 0)
        Me.Controls.SetChildIndex(Me.Lab_TitleName, 0)
        Me.Controls.SetChildIndex(Me.Lab_TitleStartTime, 0)
        Me.Controls.SetChildIndex(Me.Lab_TitleEndTime, 0)
        Me.Controls.SetChildIndex(Me.Lab_TitleTimeLangth, 0)
        Me.Controls.SetChildIndex(Me.Lab_TrimNum, 0)
        Me.Controls.SetChildIndex(Me.Chk_MergeFiles, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.TrimItemsListView, 0)
        Me.Controls.SetChildIndex(Me.play_Bar, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.ImgPList, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_PlayClip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetEndTimeOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetEndTimeByPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetStartTimeByPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Play, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Pause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_MoveEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_MoveStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetStartTimeOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetEndTimeDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetEndTimeUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetStartTimeDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_SetStartTimeUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_AddClip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_DelClip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ShowEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ShowStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents BtnMin As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents PanelPlay As System.Windows.Forms.Panel
    Friend WithEvents Btn_PlayClip As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetEndTimeOk As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetEndTimeByPlay As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetStartTimeByPlay As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Stop As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Play As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Pause As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_MoveEndTime As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_MoveStartTime As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetStartTimeOk As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetEndTimeDown As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetEndTimeUp As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetStartTimeDown As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_SetStartTimeUp As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_AddClip As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_DelClip As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Lab_ShowStartTime As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_ShowEndTime As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_SetStartTime As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents lab_SetEndTime As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Pic_ShowEndTime As System.Windows.Forms.PictureBox
    Private WithEvents Pic_ShowStartTime As System.Windows.Forms.PictureBox
    Private WithEvents Timer_Start As System.Windows.Forms.Timer
    Friend WithEvents Lab_TitleName As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_TitleStartTime As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_TitleEndTime As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_TitleTimeLangth As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_TrimNum As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Chk_MergeFiles As WELVALIX.Controls.WELVALIXCheckButton
    Friend WithEvents Btn_Ok As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents TrimItemsListView As AVCHDConverter.TrimListView
    Friend WithEvents play_Bar As WELVALIX.Controls.PlayProgressBar
    Private WithEvents play_Progress As System.Windows.Forms.Timer
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents ImgPList As AVCHDConverter.ImagePreviewList
End Class
