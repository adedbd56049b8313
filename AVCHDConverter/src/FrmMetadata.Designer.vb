<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMetadata
    Inherits CustControls.FormBase

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Txt_Audio_Album_Arist = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Cmb_Audio_Gener = New System.Windows.Forms.ComboBox()
        Me.Lab_Audio_Artist = New System.Windows.Forms.Label()
        Me.Lab_Audio_Group = New System.Windows.Forms.Label()
        Me.Lab_Audio_Album = New System.Windows.Forms.Label()
        Me.Lab_Audio_Title = New System.Windows.Forms.Label()
        Me.Btn_Delete = New WELVALIX.Controls.ImageButton()
        Me.Btn_Reset = New WELVALIX.Controls.ImageButton()
        Me.Btn_Up = New WELVALIX.Controls.ImageButton()
        Me.Btn_Next = New WELVALIX.Controls.ImageButton()
        Me.Btn_VideoSetting = New WELVALIX.Controls.ImageButton()
        Me.Btn_InfoSetting = New WELVALIX.Controls.ImageButton()
        Me.Txt_Audio_Truck1 = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Btn_Cancel = New WELVALIX.Controls.ImageButton()
        Me.Pic_Temp = New System.Windows.Forms.PictureBox()
        Me.Txt_Audio_Album = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Txt_Audio_Artist = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Txt_Audio_Title = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Pic_Audio = New System.Windows.Forms.PictureBox()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Lab_Audio_Album_Arist = New System.Windows.Forms.Label()
        Me.Btn_OK = New WELVALIX.Controls.ImageButton()
        Me.Txt_Audio_Truck2 = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Pic_Video = New System.Windows.Forms.PictureBox()
        Me.Pan_Video = New System.Windows.Forms.Panel()
        Me.Txt_Video_EpisodeName = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Txt_Video_SeasonNumber = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Video_EpisodeName = New System.Windows.Forms.Label()
        Me.Txt_Video_Description = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Video_Description = New System.Windows.Forms.Label()
        Me.Lab_Video_Season = New System.Windows.Forms.Label()
        Me.Txt_Video_EpisodeID = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Video_EpisodeID = New System.Windows.Forms.Label()
        Me.Txt_Video_Show = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Video_Show = New System.Windows.Forms.Label()
        Me.Pan_Audio = New System.Windows.Forms.Panel()
        Me.Txt_Audio_Disk1 = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Txt_Audio_Disk2 = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Audio_of2 = New System.Windows.Forms.Label()
        Me.Lab_Audio_Truck = New System.Windows.Forms.Label()
        Me.Lab_Audio_Disk = New System.Windows.Forms.Label()
        Me.Lab_Audio_of1 = New System.Windows.Forms.Label()
        Me.Lab_Audio_Year = New System.Windows.Forms.Label()
        Me.Txt_Audio_Year = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Txt_Audio_Comment = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Audio_Gener = New System.Windows.Forms.Label()
        Me.Txt_Audio_Group = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Audio_Comment = New System.Windows.Forms.Label()
        Me.Txt_Audio_Composer = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_Audio_Composer = New System.Windows.Forms.Label()
        Me.Btn_Exit = New WELVALIX.Controls.ImageButton()
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.ImgPList = New AVCHDConverter.ImagePreviewList()
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Pic_Temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Audio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Video, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Video.SuspendLayout()
        Me.Pan_Audio.SuspendLayout()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Txt_Audio_Album_Arist
        '
        Me.Txt_Audio_Album_Arist.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Album_Arist.Location = New System.Drawing.Point(230, 136)
        Me.Txt_Audio_Album_Arist.Name = "Txt_Audio_Album_Arist"
        Me.Txt_Audio_Album_Arist.Size = New System.Drawing.Size(273, 20)
        Me.Txt_Audio_Album_Arist.TabIndex = 42
        Me.Txt_Audio_Album_Arist.TextBackGroundColor = System.Drawing.Color.White
        '
        'Cmb_Audio_Gener
        '
        Me.Cmb_Audio_Gener.FormattingEnabled = True
        Me.Cmb_Audio_Gener.Location = New System.Drawing.Point(86, 389)
        Me.Cmb_Audio_Gener.Name = "Cmb_Audio_Gener"
        Me.Cmb_Audio_Gener.Size = New System.Drawing.Size(187, 21)
        Me.Cmb_Audio_Gener.TabIndex = 40
        '
        'Lab_Audio_Artist
        '
        Me.Lab_Audio_Artist.AutoSize = True
        Me.Lab_Audio_Artist.Location = New System.Drawing.Point(162, 84)
        Me.Lab_Audio_Artist.Name = "Lab_Audio_Artist"
        Me.Lab_Audio_Artist.Size = New System.Drawing.Size(33, 13)
        Me.Lab_Audio_Artist.TabIndex = 27
        Me.Lab_Audio_Artist.Text = "Artist"
        '
        'Lab_Audio_Group
        '
        Me.Lab_Audio_Group.AutoSize = True
        Me.Lab_Audio_Group.Location = New System.Drawing.Point(155, 187)
        Me.Lab_Audio_Group.Name = "Lab_Audio_Group"
        Me.Lab_Audio_Group.Size = New System.Drawing.Size(50, 13)
        Me.Lab_Audio_Group.TabIndex = 25
        Me.Lab_Audio_Group.Text = "Grouping"
        '
        'Lab_Audio_Album
        '
        Me.Lab_Audio_Album.AutoSize = True
        Me.Lab_Audio_Album.Location = New System.Drawing.Point(168, 111)
        Me.Lab_Audio_Album.Name = "Lab_Audio_Album"
        Me.Lab_Audio_Album.Size = New System.Drawing.Size(36, 13)
        Me.Lab_Audio_Album.TabIndex = 23
        Me.Lab_Audio_Album.Text = "Album"
        '
        'Lab_Audio_Title
        '
        Me.Lab_Audio_Title.AutoSize = True
        Me.Lab_Audio_Title.Location = New System.Drawing.Point(168, 30)
        Me.Lab_Audio_Title.Name = "Lab_Audio_Title"
        Me.Lab_Audio_Title.Size = New System.Drawing.Size(27, 13)
        Me.Lab_Audio_Title.TabIndex = 21
        Me.Lab_Audio_Title.Text = "Title"
        '
        'Btn_Delete
        '
        Me.Btn_Delete.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Delete.ButtonBackground = Nothing
        Me.Btn_Delete.ButtonBackgroundB = Nothing
        Me.Btn_Delete.ButtonIcon = Nothing
        Me.Btn_Delete.Caption = "Delete"
        Me.Btn_Delete.LabHint = True
        Me.Btn_Delete.Location = New System.Drawing.Point(305, 525)
        Me.Btn_Delete.MouDisabled = Nothing
        Me.Btn_Delete.MouDisabledB = Nothing
        Me.Btn_Delete.MouMouseDown = Nothing
        Me.Btn_Delete.MouMouseDownB = Nothing
        Me.Btn_Delete.MouMouseOn = Nothing
        Me.Btn_Delete.MouMouseOnB = Nothing
        Me.Btn_Delete.MouNormal = Nothing
        Me.Btn_Delete.MouNormalB = Nothing
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Selected = True
        Me.Btn_Delete.SelectedImage = Nothing
        Me.Btn_Delete.SetTip = ""
        Me.Btn_Delete.ShowCaption = False
        Me.Btn_Delete.ShowIcon = False
        Me.Btn_Delete.Size = New System.Drawing.Size(67, 27)
        Me.Btn_Delete.TabIndex = 193
        Me.Btn_Delete.TextMove = True
        Me.Btn_Delete.Visible = False
        '
        'Btn_Reset
        '
        Me.Btn_Reset.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Reset.ButtonBackground = Nothing
        Me.Btn_Reset.ButtonBackgroundB = Nothing
        Me.Btn_Reset.ButtonIcon = Nothing
        Me.Btn_Reset.Caption = "Reset"
        Me.Btn_Reset.LabHint = True
        Me.Btn_Reset.Location = New System.Drawing.Point(208, 525)
        Me.Btn_Reset.MouDisabled = Nothing
        Me.Btn_Reset.MouDisabledB = Nothing
        Me.Btn_Reset.MouMouseDown = Nothing
        Me.Btn_Reset.MouMouseDownB = Nothing
        Me.Btn_Reset.MouMouseOn = Nothing
        Me.Btn_Reset.MouMouseOnB = Nothing
        Me.Btn_Reset.MouNormal = Nothing
        Me.Btn_Reset.MouNormalB = Nothing
        Me.Btn_Reset.Name = "Btn_Reset"
        Me.Btn_Reset.Selected = True
        Me.Btn_Reset.SelectedImage = Nothing
        Me.Btn_Reset.SetTip = ""
        Me.Btn_Reset.ShowCaption = True
        Me.Btn_Reset.ShowIcon = False
        Me.Btn_Reset.Size = New System.Drawing.Size(67, 27)
        Me.Btn_Reset.TabIndex = 191
        Me.Btn_Reset.TextMove = True
        '
        'Btn_Up
        '
        Me.Btn_Up.ButtonBackground = Nothing
        Me.Btn_Up.ButtonBackgroundB = Nothing
        Me.Btn_Up.ButtonIcon = Nothing
        Me.Btn_Up.Caption = "Up"
        Me.Btn_Up.LabHint = True
        Me.Btn_Up.Location = New System.Drawing.Point(120, 529)
        Me.Btn_Up.MouDisabled = Nothing
        Me.Btn_Up.MouDisabledB = Nothing
        Me.Btn_Up.MouMouseDown = Nothing
        Me.Btn_Up.MouMouseDownB = Nothing
        Me.Btn_Up.MouMouseOn = Nothing
        Me.Btn_Up.MouMouseOnB = Nothing
        Me.Btn_Up.MouNormal = Nothing
        Me.Btn_Up.MouNormalB = Nothing
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Selected = True
        Me.Btn_Up.SelectedImage = Nothing
        Me.Btn_Up.SetTip = ""
        Me.Btn_Up.ShowCaption = True
        Me.Btn_Up.ShowIcon = False
        Me.Btn_Up.Size = New System.Drawing.Size(67, 27)
        Me.Btn_Up.TabIndex = 190
        Me.Btn_Up.TextMove = True
        Me.Btn_Up.Visible = False
        '
        'Btn_Next
        '
        Me.Btn_Next.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Next.ButtonBackground = Nothing
        Me.Btn_Next.ButtonBackgroundB = Nothing
        Me.Btn_Next.ButtonIcon = Nothing
        Me.Btn_Next.Caption = "Next"
        Me.Btn_Next.LabHint = True
        Me.Btn_Next.Location = New System.Drawing.Point(46, 529)
        Me.Btn_Next.MouDisabled = Nothing
        Me.Btn_Next.MouDisabledB = Nothing
        Me.Btn_Next.MouMouseDown = Nothing
        Me.Btn_Next.MouMouseDownB = Nothing
        Me.Btn_Next.MouMouseOn = Nothing
        Me.Btn_Next.MouMouseOnB = Nothing
        Me.Btn_Next.MouNormal = Nothing
        Me.Btn_Next.MouNormalB = Nothing
        Me.Btn_Next.Name = "Btn_Next"
        Me.Btn_Next.Selected = True
        Me.Btn_Next.SelectedImage = Nothing
        Me.Btn_Next.SetTip = ""
        Me.Btn_Next.ShowCaption = True
        Me.Btn_Next.ShowIcon = False
        Me.Btn_Next.Size = New System.Drawing.Size(67, 27)
        Me.Btn_Next.TabIndex = 189
        Me.Btn_Next.TextMove = True
        Me.Btn_Next.Visible = False
        '
        'Btn_VideoSetting
        '
        Me.Btn_VideoSetting.BackColor = System.Drawing.Color.Transparent
        Me.Btn_VideoSetting.ButtonBackground = Nothing
        Me.Btn_VideoSetting.ButtonBackgroundB = Nothing
        Me.Btn_VideoSetting.ButtonIcon = Nothing
        Me.Btn_VideoSetting.Caption = "Video"
        Me.Btn_VideoSetting.LabHint = True
        Me.Btn_VideoSetting.Location = New System.Drawing.Point(564, 43)
        Me.Btn_VideoSetting.MouDisabled = Nothing
        Me.Btn_VideoSetting.MouDisabledB = Nothing
        Me.Btn_VideoSetting.MouMouseDown = Nothing
        Me.Btn_VideoSetting.MouMouseDownB = Nothing
        Me.Btn_VideoSetting.MouMouseOn = Nothing
        Me.Btn_VideoSetting.MouMouseOnB = Nothing
        Me.Btn_VideoSetting.MouNormal = Nothing
        Me.Btn_VideoSetting.MouNormalB = Nothing
        Me.Btn_VideoSetting.Name = "Btn_VideoSetting"
        Me.Btn_VideoSetting.Selected = False
        Me.Btn_VideoSetting.SelectedImage = Nothing
        Me.Btn_VideoSetting.SetTip = ""
        Me.Btn_VideoSetting.ShowCaption = True
        Me.Btn_VideoSetting.ShowIcon = False
        Me.Btn_VideoSetting.Size = New System.Drawing.Size(67, 27)
        Me.Btn_VideoSetting.TabIndex = 188
        Me.Btn_VideoSetting.TextMove = True
        '
        'Btn_InfoSetting
        '
        Me.Btn_InfoSetting.BackColor = System.Drawing.Color.Transparent
        Me.Btn_InfoSetting.ButtonBackground = Nothing
        Me.Btn_InfoSetting.ButtonBackgroundB = Nothing
        Me.Btn_InfoSetting.ButtonIcon = Nothing
        Me.Btn_InfoSetting.Caption = "Info"
        Me.Btn_InfoSetting.LabHint = True
        Me.Btn_InfoSetting.Location = New System.Drawing.Point(507, 43)
        Me.Btn_InfoSetting.MouDisabled = Nothing
        Me.Btn_InfoSetting.MouDisabledB = Nothing
        Me.Btn_InfoSetting.MouMouseDown = Nothing
        Me.Btn_InfoSetting.MouMouseDownB = Nothing
        Me.Btn_InfoSetting.MouMouseOn = Nothing
        Me.Btn_InfoSetting.MouMouseOnB = Nothing
        Me.Btn_InfoSetting.MouNormal = Nothing
        Me.Btn_InfoSetting.MouNormalB = Nothing
        Me.Btn_InfoSetting.Name = "Btn_InfoSetting"
        Me.Btn_InfoSetting.Selected = True
        Me.Btn_InfoSetting.SelectedImage = Nothing
        Me.Btn_InfoSetting.SetTip = ""
        Me.Btn_InfoSetting.ShowCaption = True
        Me.Btn_InfoSetting.ShowIcon = False
        Me.Btn_InfoSetting.Size = New System.Drawing.Size(67, 27)
        Me.Btn_InfoSetting.TabIndex = 187
        Me.Btn_InfoSetting.TextMove = True
        '
        'Txt_Audio_Truck1
        '
        Me.Txt_Audio_Truck1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Truck1.Location = New System.Drawing.Point(354, 303)
        Me.Txt_Audio_Truck1.MaxLength = 999
        Me.Txt_Audio_Truck1.Name = "Txt_Audio_Truck1"
        Me.Txt_Audio_Truck1.Size = New System.Drawing.Size(43, 20)
        Me.Txt_Audio_Truck1.TabIndex = 39
        Me.Txt_Audio_Truck1.TextBackGroundColor = System.Drawing.Color.White
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancel.ButtonBackground = Nothing
        Me.Btn_Cancel.ButtonBackgroundB = Nothing
        Me.Btn_Cancel.ButtonIcon = Nothing
        Me.Btn_Cancel.Caption = "Cancel"
        Me.Btn_Cancel.LabHint = True
        Me.Btn_Cancel.Location = New System.Drawing.Point(566, 525)
        Me.Btn_Cancel.MouDisabled = Nothing
        Me.Btn_Cancel.MouDisabledB = Nothing
        Me.Btn_Cancel.MouMouseDown = Nothing
        Me.Btn_Cancel.MouMouseDownB = Nothing
        Me.Btn_Cancel.MouMouseOn = Nothing
        Me.Btn_Cancel.MouMouseOnB = Nothing
        Me.Btn_Cancel.MouNormal = Nothing
        Me.Btn_Cancel.MouNormalB = Nothing
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Selected = False
        Me.Btn_Cancel.SelectedImage = Nothing
        Me.Btn_Cancel.SetTip = ""
        Me.Btn_Cancel.ShowCaption = True
        Me.Btn_Cancel.ShowIcon = True
        Me.Btn_Cancel.Size = New System.Drawing.Size(73, 31)
        Me.Btn_Cancel.TabIndex = 182
        Me.Btn_Cancel.TextMove = True
        '
        'Pic_Temp
        '
        Me.Pic_Temp.Location = New System.Drawing.Point(326, -58)
        Me.Pic_Temp.Name = "Pic_Temp"
        Me.Pic_Temp.Size = New System.Drawing.Size(97, 34)
        Me.Pic_Temp.TabIndex = 46
        Me.Pic_Temp.TabStop = False
        Me.Pic_Temp.Visible = False
        '
        'Txt_Audio_Album
        '
        Me.Txt_Audio_Album.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Album.Location = New System.Drawing.Point(221, 108)
        Me.Txt_Audio_Album.Name = "Txt_Audio_Album"
        Me.Txt_Audio_Album.Size = New System.Drawing.Size(273, 20)
        Me.Txt_Audio_Album.TabIndex = 45
        Me.Txt_Audio_Album.TextBackGroundColor = System.Drawing.Color.White
        '
        'Txt_Audio_Artist
        '
        Me.Txt_Audio_Artist.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Artist.Location = New System.Drawing.Point(221, 75)
        Me.Txt_Audio_Artist.Name = "Txt_Audio_Artist"
        Me.Txt_Audio_Artist.Size = New System.Drawing.Size(273, 20)
        Me.Txt_Audio_Artist.TabIndex = 44
        Me.Txt_Audio_Artist.TextBackGroundColor = System.Drawing.Color.White
        '
        'Txt_Audio_Title
        '
        Me.Txt_Audio_Title.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Title.Location = New System.Drawing.Point(221, 30)
        Me.Txt_Audio_Title.Name = "Txt_Audio_Title"
        Me.Txt_Audio_Title.Size = New System.Drawing.Size(273, 20)
        Me.Txt_Audio_Title.TabIndex = 43
        Me.Txt_Audio_Title.TextBackGroundColor = System.Drawing.Color.White
        '
        'Pic_Audio
        '
        Me.Pic_Audio.Location = New System.Drawing.Point(27, 18)
        Me.Pic_Audio.Name = "Pic_Audio"
        Me.Pic_Audio.Size = New System.Drawing.Size(122, 187)
        Me.Pic_Audio.TabIndex = 21
        Me.Pic_Audio.TabStop = False
        '
        'Lab_Audio_Album_Arist
        '
        Me.Lab_Audio_Album_Arist.AutoSize = True
        Me.Lab_Audio_Album_Arist.Location = New System.Drawing.Point(155, 139)
        Me.Lab_Audio_Album_Arist.Name = "Lab_Audio_Album_Arist"
        Me.Lab_Audio_Album_Arist.Size = New System.Drawing.Size(64, 13)
        Me.Lab_Audio_Album_Arist.TabIndex = 41
        Me.Lab_Audio_Album_Arist.Text = "Album_Arist"
        '
        'Btn_OK
        '
        Me.Btn_OK.BackColor = System.Drawing.Color.Transparent
        Me.Btn_OK.ButtonBackground = Nothing
        Me.Btn_OK.ButtonBackgroundB = Nothing
        Me.Btn_OK.ButtonIcon = Nothing
        Me.Btn_OK.Caption = "OK"
        Me.Btn_OK.LabHint = True
        Me.Btn_OK.Location = New System.Drawing.Point(446, 525)
        Me.Btn_OK.MouDisabled = Nothing
        Me.Btn_OK.MouDisabledB = Nothing
        Me.Btn_OK.MouMouseDown = Nothing
        Me.Btn_OK.MouMouseDownB = Nothing
        Me.Btn_OK.MouMouseOn = Nothing
        Me.Btn_OK.MouMouseOnB = Nothing
        Me.Btn_OK.MouNormal = Nothing
        Me.Btn_OK.MouNormalB = Nothing
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Selected = False
        Me.Btn_OK.SelectedImage = Nothing
        Me.Btn_OK.SetTip = ""
        Me.Btn_OK.ShowCaption = True
        Me.Btn_OK.ShowIcon = True
        Me.Btn_OK.Size = New System.Drawing.Size(60, 31)
        Me.Btn_OK.TabIndex = 181
        Me.Btn_OK.TextMove = True
        '
        'Txt_Audio_Truck2
        '
        Me.Txt_Audio_Truck2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Truck2.Location = New System.Drawing.Point(444, 303)
        Me.Txt_Audio_Truck2.MaxLength = 999
        Me.Txt_Audio_Truck2.Name = "Txt_Audio_Truck2"
        Me.Txt_Audio_Truck2.Size = New System.Drawing.Size(43, 20)
        Me.Txt_Audio_Truck2.TabIndex = 38
        Me.Txt_Audio_Truck2.TextBackGroundColor = System.Drawing.Color.White
        '
        'Pic_Video
        '
        Me.Pic_Video.Location = New System.Drawing.Point(32, 15)
        Me.Pic_Video.Name = "Pic_Video"
        Me.Pic_Video.Size = New System.Drawing.Size(122, 159)
        Me.Pic_Video.TabIndex = 0
        Me.Pic_Video.TabStop = False
        '
        'Pan_Video
        '
        Me.Pan_Video.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Video.Controls.Add(Me.Txt_Video_EpisodeName)
        Me.Pan_Video.Controls.Add(Me.Txt_Video_SeasonNumber)
        Me.Pan_Video.Controls.Add(Me.Lab_Video_EpisodeName)
        Me.Pan_Video.Controls.Add(Me.Txt_Video_Description)
        Me.Pan_Video.Controls.Add(Me.Lab_Video_Description)
        Me.Pan_Video.Controls.Add(Me.Lab_Video_Season)
        Me.Pan_Video.Controls.Add(Me.Txt_Video_EpisodeID)
        Me.Pan_Video.Controls.Add(Me.Lab_Video_EpisodeID)
        Me.Pan_Video.Controls.Add(Me.Txt_Video_Show)
        Me.Pan_Video.Controls.Add(Me.Lab_Video_Show)
        Me.Pan_Video.Controls.Add(Me.Pic_Video)
        Me.Pan_Video.Location = New System.Drawing.Point(566, 76)
        Me.Pan_Video.Name = "Pan_Video"
        Me.Pan_Video.Size = New System.Drawing.Size(473, 389)
        Me.Pan_Video.TabIndex = 180
        '
        'Txt_Video_EpisodeName
        '
        Me.Txt_Video_EpisodeName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Video_EpisodeName.Location = New System.Drawing.Point(200, 184)
        Me.Txt_Video_EpisodeName.MaxLength = 999
        Me.Txt_Video_EpisodeName.Name = "Txt_Video_EpisodeName"
        Me.Txt_Video_EpisodeName.Size = New System.Drawing.Size(126, 20)
        Me.Txt_Video_EpisodeName.TabIndex = 36
        Me.Txt_Video_EpisodeName.Text = "Episode"
        Me.Txt_Video_EpisodeName.TextBackGroundColor = System.Drawing.Color.White
        '
        'Txt_Video_SeasonNumber
        '
        Me.Txt_Video_SeasonNumber.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Video_SeasonNumber.Location = New System.Drawing.Point(235, 245)
        Me.Txt_Video_SeasonNumber.MaxLength = 999
        Me.Txt_Video_SeasonNumber.Name = "Txt_Video_SeasonNumber"
        Me.Txt_Video_SeasonNumber.Size = New System.Drawing.Size(126, 20)
        Me.Txt_Video_SeasonNumber.TabIndex = 35
        Me.Txt_Video_SeasonNumber.Text = "Season"
        Me.Txt_Video_SeasonNumber.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Video_EpisodeName
        '
        Me.Lab_Video_EpisodeName.AutoSize = True
        Me.Lab_Video_EpisodeName.Location = New System.Drawing.Point(198, 169)
        Me.Lab_Video_EpisodeName.Name = "Lab_Video_EpisodeName"
        Me.Lab_Video_EpisodeName.Size = New System.Drawing.Size(83, 13)
        Me.Lab_Video_EpisodeName.TabIndex = 31
        Me.Lab_Video_EpisodeName.Text = "Episode number"
        '
        'Txt_Video_Description
        '
        Me.Txt_Video_Description.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Video_Description.Location = New System.Drawing.Point(32, 305)
        Me.Txt_Video_Description.Multiline = True
        Me.Txt_Video_Description.Name = "Txt_Video_Description"
        Me.Txt_Video_Description.Size = New System.Drawing.Size(113, 21)
        Me.Txt_Video_Description.TabIndex = 28
        Me.Txt_Video_Description.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Video_Description
        '
        Me.Lab_Video_Description.AutoSize = True
        Me.Lab_Video_Description.Location = New System.Drawing.Point(30, 288)
        Me.Lab_Video_Description.Name = "Lab_Video_Description"
        Me.Lab_Video_Description.Size = New System.Drawing.Size(60, 13)
        Me.Lab_Video_Description.TabIndex = 27
        Me.Lab_Video_Description.Text = "Description"
        '
        'Lab_Video_Season
        '
        Me.Lab_Video_Season.AutoSize = True
        Me.Lab_Video_Season.Location = New System.Drawing.Point(233, 220)
        Me.Lab_Video_Season.Name = "Lab_Video_Season"
        Me.Lab_Video_Season.Size = New System.Drawing.Size(81, 13)
        Me.Lab_Video_Season.TabIndex = 23
        Me.Lab_Video_Season.Text = "Season number"
        '
        'Txt_Video_EpisodeID
        '
        Me.Txt_Video_EpisodeID.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Video_EpisodeID.Location = New System.Drawing.Point(246, 67)
        Me.Txt_Video_EpisodeID.Name = "Txt_Video_EpisodeID"
        Me.Txt_Video_EpisodeID.Size = New System.Drawing.Size(113, 20)
        Me.Txt_Video_EpisodeID.TabIndex = 22
        Me.Txt_Video_EpisodeID.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Video_EpisodeID
        '
        Me.Lab_Video_EpisodeID.AutoSize = True
        Me.Lab_Video_EpisodeID.Location = New System.Drawing.Point(162, 70)
        Me.Lab_Video_EpisodeID.Name = "Lab_Video_EpisodeID"
        Me.Lab_Video_EpisodeID.Size = New System.Drawing.Size(58, 13)
        Me.Lab_Video_EpisodeID.TabIndex = 21
        Me.Lab_Video_EpisodeID.Text = "Episode ID"
        '
        'Txt_Video_Show
        '
        Me.Txt_Video_Show.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Video_Show.Location = New System.Drawing.Point(246, 23)
        Me.Txt_Video_Show.Name = "Txt_Video_Show"
        Me.Txt_Video_Show.Size = New System.Drawing.Size(113, 20)
        Me.Txt_Video_Show.TabIndex = 16
        Me.Txt_Video_Show.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Video_Show
        '
        Me.Lab_Video_Show.AutoSize = True
        Me.Lab_Video_Show.Location = New System.Drawing.Point(198, 26)
        Me.Lab_Video_Show.Name = "Lab_Video_Show"
        Me.Lab_Video_Show.Size = New System.Drawing.Size(33, 13)
        Me.Lab_Video_Show.TabIndex = 15
        Me.Lab_Video_Show.Text = "Show"
        '
        'Pan_Audio
        '
        Me.Pan_Audio.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Audio.Controls.Add(Me.Pic_Temp)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Album)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Artist)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Title)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Album_Arist)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Album_Arist)
        Me.Pan_Audio.Controls.Add(Me.Cmb_Audio_Gener)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Artist)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Group)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Album)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Title)
        Me.Pan_Audio.Controls.Add(Me.Pic_Audio)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Truck1)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Truck2)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Disk1)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Disk2)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_of2)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Truck)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Disk)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_of1)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Year)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Year)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Comment)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Gener)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Group)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Comment)
        Me.Pan_Audio.Controls.Add(Me.Txt_Audio_Composer)
        Me.Pan_Audio.Controls.Add(Me.Lab_Audio_Composer)
        Me.Pan_Audio.Location = New System.Drawing.Point(10, 76)
        Me.Pan_Audio.Name = "Pan_Audio"
        Me.Pan_Audio.Size = New System.Drawing.Size(543, 432)
        Me.Pan_Audio.TabIndex = 183
        '
        'Txt_Audio_Disk1
        '
        Me.Txt_Audio_Disk1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Disk1.Location = New System.Drawing.Point(354, 357)
        Me.Txt_Audio_Disk1.MaxLength = 999
        Me.Txt_Audio_Disk1.Name = "Txt_Audio_Disk1"
        Me.Txt_Audio_Disk1.Size = New System.Drawing.Size(43, 20)
        Me.Txt_Audio_Disk1.TabIndex = 37
        Me.Txt_Audio_Disk1.TextBackGroundColor = System.Drawing.Color.White
        '
        'Txt_Audio_Disk2
        '
        Me.Txt_Audio_Disk2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Disk2.Location = New System.Drawing.Point(444, 357)
        Me.Txt_Audio_Disk2.MaxLength = 999
        Me.Txt_Audio_Disk2.Name = "Txt_Audio_Disk2"
        Me.Txt_Audio_Disk2.Size = New System.Drawing.Size(43, 20)
        Me.Txt_Audio_Disk2.TabIndex = 36
        Me.Txt_Audio_Disk2.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Audio_of2
        '
        Me.Lab_Audio_of2.AutoSize = True
        Me.Lab_Audio_of2.Location = New System.Drawing.Point(406, 360)
        Me.Lab_Audio_of2.Name = "Lab_Audio_of2"
        Me.Lab_Audio_of2.Size = New System.Drawing.Size(17, 13)
        Me.Lab_Audio_of2.TabIndex = 35
        Me.Lab_Audio_of2.Text = "of"
        '
        'Lab_Audio_Truck
        '
        Me.Lab_Audio_Truck.AutoSize = True
        Me.Lab_Audio_Truck.Location = New System.Drawing.Point(344, 288)
        Me.Lab_Audio_Truck.Name = "Lab_Audio_Truck"
        Me.Lab_Audio_Truck.Size = New System.Drawing.Size(72, 13)
        Me.Lab_Audio_Truck.TabIndex = 34
        Me.Lab_Audio_Truck.Text = "Track number"
        '
        'Lab_Audio_Disk
        '
        Me.Lab_Audio_Disk.AutoSize = True
        Me.Lab_Audio_Disk.Location = New System.Drawing.Point(352, 342)
        Me.Lab_Audio_Disk.Name = "Lab_Audio_Disk"
        Me.Lab_Audio_Disk.Size = New System.Drawing.Size(65, 13)
        Me.Lab_Audio_Disk.TabIndex = 33
        Me.Lab_Audio_Disk.Text = "Disk number"
        '
        'Lab_Audio_of1
        '
        Me.Lab_Audio_of1.AutoSize = True
        Me.Lab_Audio_of1.Location = New System.Drawing.Point(406, 306)
        Me.Lab_Audio_of1.Name = "Lab_Audio_of1"
        Me.Lab_Audio_of1.Size = New System.Drawing.Size(17, 13)
        Me.Lab_Audio_of1.TabIndex = 32
        Me.Lab_Audio_of1.Text = "of"
        '
        'Lab_Audio_Year
        '
        Me.Lab_Audio_Year.AutoSize = True
        Me.Lab_Audio_Year.Location = New System.Drawing.Point(349, 249)
        Me.Lab_Audio_Year.Name = "Lab_Audio_Year"
        Me.Lab_Audio_Year.Size = New System.Drawing.Size(29, 13)
        Me.Lab_Audio_Year.TabIndex = 31
        Me.Lab_Audio_Year.Text = "Year"
        '
        'Txt_Audio_Year
        '
        Me.Txt_Audio_Year.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Year.Location = New System.Drawing.Point(408, 246)
        Me.Txt_Audio_Year.MaxLength = 9999
        Me.Txt_Audio_Year.Name = "Txt_Audio_Year"
        Me.Txt_Audio_Year.Size = New System.Drawing.Size(113, 20)
        Me.Txt_Audio_Year.TabIndex = 30
        Me.Txt_Audio_Year.TextBackGroundColor = System.Drawing.Color.White
        '
        'Txt_Audio_Comment
        '
        Me.Txt_Audio_Comment.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Comment.Location = New System.Drawing.Point(86, 279)
        Me.Txt_Audio_Comment.Multiline = True
        Me.Txt_Audio_Comment.Name = "Txt_Audio_Comment"
        Me.Txt_Audio_Comment.Size = New System.Drawing.Size(242, 99)
        Me.Txt_Audio_Comment.TabIndex = 29
        Me.Txt_Audio_Comment.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Audio_Gener
        '
        Me.Lab_Audio_Gener.AutoSize = True
        Me.Lab_Audio_Gener.Location = New System.Drawing.Point(20, 398)
        Me.Lab_Audio_Gener.Name = "Lab_Audio_Gener"
        Me.Lab_Audio_Gener.Size = New System.Drawing.Size(36, 13)
        Me.Lab_Audio_Gener.TabIndex = 25
        Me.Lab_Audio_Gener.Text = "Genre"
        '
        'Txt_Audio_Group
        '
        Me.Txt_Audio_Group.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Group.Location = New System.Drawing.Point(221, 184)
        Me.Txt_Audio_Group.Name = "Txt_Audio_Group"
        Me.Txt_Audio_Group.Size = New System.Drawing.Size(273, 20)
        Me.Txt_Audio_Group.TabIndex = 26
        Me.Txt_Audio_Group.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Audio_Comment
        '
        Me.Lab_Audio_Comment.AutoSize = True
        Me.Lab_Audio_Comment.Location = New System.Drawing.Point(32, 282)
        Me.Lab_Audio_Comment.Name = "Lab_Audio_Comment"
        Me.Lab_Audio_Comment.Size = New System.Drawing.Size(52, 13)
        Me.Lab_Audio_Comment.TabIndex = 23
        Me.Lab_Audio_Comment.Text = "Comment"
        '
        'Txt_Audio_Composer
        '
        Me.Txt_Audio_Composer.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_Audio_Composer.Location = New System.Drawing.Point(86, 243)
        Me.Txt_Audio_Composer.Name = "Txt_Audio_Composer"
        Me.Txt_Audio_Composer.Size = New System.Drawing.Size(237, 20)
        Me.Txt_Audio_Composer.TabIndex = 22
        Me.Txt_Audio_Composer.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_Audio_Composer
        '
        Me.Lab_Audio_Composer.AutoSize = True
        Me.Lab_Audio_Composer.Location = New System.Drawing.Point(27, 246)
        Me.Lab_Audio_Composer.Name = "Lab_Audio_Composer"
        Me.Lab_Audio_Composer.Size = New System.Drawing.Size(55, 13)
        Me.Lab_Audio_Composer.TabIndex = 21
        Me.Lab_Audio_Composer.Text = "Composer"
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Exit.ButtonBackground = Nothing
        Me.Btn_Exit.ButtonBackgroundB = Nothing
        Me.Btn_Exit.ButtonIcon = Nothing
        Me.Btn_Exit.Caption = "ExitBtn"
        Me.Btn_Exit.LabHint = True
        Me.Btn_Exit.Location = New System.Drawing.Point(989, 12)
        Me.Btn_Exit.MouDisabled = Nothing
        Me.Btn_Exit.MouDisabledB = Nothing
        Me.Btn_Exit.MouMouseDown = Nothing
        Me.Btn_Exit.MouMouseDownB = Nothing
        Me.Btn_Exit.MouMouseOn = Nothing
        Me.Btn_Exit.MouMouseOnB = Nothing
        Me.Btn_Exit.MouNormal = Nothing
        Me.Btn_Exit.MouNormalB = Nothing
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.Selected = False
        Me.Btn_Exit.SelectedImage = Nothing
        Me.Btn_Exit.SetTip = ""
        Me.Btn_Exit.ShowCaption = True
        Me.Btn_Exit.ShowIcon = False
        Me.Btn_Exit.Size = New System.Drawing.Size(50, 23)
        Me.Btn_Exit.TabIndex = 194
        Me.Btn_Exit.TextMove = True
        '
        'Lab_Title
        '
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(7, 2)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(144, 13)
        Me.Lab_Title.TabIndex = 195
        Me.Lab_Title.Text = "Meatedata Info"
        Me.Lab_Title.Visible = False
        '
        'MainImage
        '
        Me.MainImage.Location = New System.Drawing.Point(660, 18)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(100, 50)
        Me.MainImage.TabIndex = 196
        Me.MainImage.TabStop = False
        '
        'ImgPList
        '
        Me.ImgPList.BackColor = System.Drawing.Color.Transparent
        Me.ImgPList.CanDelete = False
        Me.ImgPList.ElementImgSize = New System.Drawing.Size(48, 36)
        Me.ImgPList.ElementSpacing = 4
        Me.ImgPList.Location = New System.Drawing.Point(62, 18)
        Me.ImgPList.Name = "ImgPList"
        Me.ImgPList.PictureBoxBorderColorStr = Nothing
        Me.ImgPList.Size = New System.Drawing.Size(542, 28)
        Me.ImgPList.TabIndex = 184
        '
        'FrmMetadata
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1052, 574)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_Delete)
        Me.Controls.Add(Me.Btn_Reset)
        Me.Controls.Add(Me.Btn_Up)
        Me.Controls.Add(Me.Btn_Next)
        Me.Controls.Add(Me.Btn_VideoSetting)
        Me.Controls.Add(Me.Btn_InfoSetting)
        Me.Controls.Add(Me.ImgPList)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Pan_Video)
        Me.Controls.Add(Me.Pan_Audio)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmMetadata"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meatedata Info"
        Me.Controls.SetChildIndex(Me.Pan_Audio, 0)
        Me.Controls.SetChildIndex(Me.Pan_Video, 0)
        Me.Controls.SetChildIndex(Me.Btn_OK, 0)
        Me.Controls.SetChildIndex(Me.Btn_Cancel, 0)
        Me.Controls.SetChildIndex(Me.ImgPList, 0)
        Me.Controls.SetChildIndex(Me.Btn_InfoSetting, 0)
        Me.Controls.SetChildIndex(Me.Btn_VideoSetting, 0)
        Me.Controls.SetChildIndex(Me.Btn_Next, 0)
        Me.Controls.SetChildIndex(Me.Btn_Up, 0)
        Me.Controls.SetChildIndex(Me.Btn_Reset, 0)
        Me.Controls.SetChildIndex(Me.Btn_Delete, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.MainImage, 0)
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Pic_Temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Audio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Video, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Video.ResumeLayout(False)
        Me.Pan_Video.PerformLayout()
        Me.Pan_Audio.ResumeLayout(False)
        Me.Pan_Audio.PerformLayout()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Txt_Audio_Album_Arist As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Cmb_Audio_Gener As System.Windows.Forms.ComboBox
    Private WithEvents Lab_Audio_Artist As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Group As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Album As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Title As System.Windows.Forms.Label
    Private WithEvents Btn_Delete As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_Reset As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_Up As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_Next As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_VideoSetting As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_InfoSetting As WELVALIX.Controls.ImageButton
    Private WithEvents ImgPList As ImagePreviewList
    Private WithEvents Txt_Audio_Truck1 As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Btn_Cancel As WELVALIX.Controls.ImageButton
    Private WithEvents Pic_Temp As System.Windows.Forms.PictureBox
    Private WithEvents Txt_Audio_Album As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Txt_Audio_Artist As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Txt_Audio_Title As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Pic_Audio As System.Windows.Forms.PictureBox
    Private WithEvents timer1 As System.Windows.Forms.Timer
    Private WithEvents Lab_Audio_Album_Arist As System.Windows.Forms.Label
    Private WithEvents Btn_OK As WELVALIX.Controls.ImageButton
    Private WithEvents Txt_Audio_Truck2 As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Pic_Video As System.Windows.Forms.PictureBox
    Private WithEvents Pan_Video As System.Windows.Forms.Panel
    Private WithEvents Txt_Video_EpisodeName As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Txt_Video_SeasonNumber As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Video_EpisodeName As System.Windows.Forms.Label
    Private WithEvents Txt_Video_Description As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Video_Description As System.Windows.Forms.Label
    Private WithEvents Lab_Video_Season As System.Windows.Forms.Label
    Private WithEvents Txt_Video_EpisodeID As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Video_EpisodeID As System.Windows.Forms.Label
    Private WithEvents Txt_Video_Show As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Video_Show As System.Windows.Forms.Label
    Private WithEvents Pan_Audio As System.Windows.Forms.Panel
    Private WithEvents Txt_Audio_Disk1 As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Txt_Audio_Disk2 As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Audio_of2 As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Truck As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Disk As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_of1 As System.Windows.Forms.Label
    Private WithEvents Lab_Audio_Year As System.Windows.Forms.Label
    Private WithEvents Txt_Audio_Year As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Txt_Audio_Comment As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Audio_Gener As System.Windows.Forms.Label
    Private WithEvents Txt_Audio_Group As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Audio_Comment As System.Windows.Forms.Label
    Private WithEvents Txt_Audio_Composer As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Lab_Audio_Composer As System.Windows.Forms.Label
    Private WithEvents Btn_Exit As WELVALIX.Controls.ImageButton
    Private WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents MainImage As System.Windows.Forms.PictureBox

End Class
