Partial Class FrmMetadata1
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Video_PicBox = New System.Windows.Forms.PictureBox()
        Me.Video_Panel = New System.Windows.Forms.Panel()
        Me.Video_EpisodeName_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Video_SeasonNumber_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Video_EpisodeName_Label = New System.Windows.Forms.Label()
        Me.Video_Description_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Video_Description_Label = New System.Windows.Forms.Label()
        Me.Video_Season_Label = New System.Windows.Forms.Label()
        Me.Video_EpisodeID_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Video_EpisodeID_Label = New System.Windows.Forms.Label()
        Me.Video_Show_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Video_Show_Label = New System.Windows.Forms.Label()
        Me.Audio_Panel = New System.Windows.Forms.Panel()
        Me.TempPicBox = New System.Windows.Forms.PictureBox()
        Me.Audio_Album_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Artist_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Title_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Album_Arist_Label = New System.Windows.Forms.Label()
        Me.Audio_Album_Arist_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Gener_ComBox = New System.Windows.Forms.ComboBox()
        Me.Audio_Artist_Label = New System.Windows.Forms.Label()
        Me.Audio_Group_Label = New System.Windows.Forms.Label()
        Me.Audio_Album_Label = New System.Windows.Forms.Label()
        Me.Audio_Title_Label = New System.Windows.Forms.Label()
        Me.Audio_PicBox = New System.Windows.Forms.PictureBox()
        Me.Audio_Truck1_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Truck2_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Disk1_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Disk2_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_of2_Label = New System.Windows.Forms.Label()
        Me.Audio_Truck_Label = New System.Windows.Forms.Label()
        Me.Audio_Disk_Label = New System.Windows.Forms.Label()
        Me.Audio_of1_Label = New System.Windows.Forms.Label()
        Me.Audio_Year_Label = New System.Windows.Forms.Label()
        Me.Audio_Year_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Comment_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Gener_Label = New System.Windows.Forms.Label()
        Me.Audio_Group_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Comment_Label = New System.Windows.Forms.Label()
        Me.Audio_Composer_TextBox = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Audio_Composer_Label = New System.Windows.Forms.Label()
        Me.TitleLab = New System.Windows.Forms.Label()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Delete_Btn = New WELVALIX.Controls.ImageButton()
        Me.ExitBtn = New WELVALIX.Controls.ImageButton()
        Me.Reset_Button = New WELVALIX.Controls.ImageButton()
        Me.Up_Button = New WELVALIX.Controls.ImageButton()
        Me.Next_Button = New WELVALIX.Controls.ImageButton()
        Me.VideoSetting_Button = New WELVALIX.Controls.ImageButton()
        Me.InfoSetting_Button = New WELVALIX.Controls.ImageButton()
        Me.ImgPreList = New ImagePreviewList()
        Me.CancelBtn = New WELVALIX.Controls.ImageButton()
        Me.OKBtn = New WELVALIX.Controls.ImageButton()
        CType(Me.Video_PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Video_Panel.SuspendLayout()
        Me.Audio_Panel.SuspendLayout()
        CType(Me.TempPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Audio_PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Video_PicBox
        '
        Me.Video_PicBox.Location = New System.Drawing.Point(32, 15)
        Me.Video_PicBox.Name = "Video_PicBox"
        Me.Video_PicBox.Size = New System.Drawing.Size(122, 159)
        Me.Video_PicBox.TabIndex = 0
        Me.Video_PicBox.TabStop = False
        '
        'Video_Panel
        '
        Me.Video_Panel.BackColor = System.Drawing.Color.Transparent
        Me.Video_Panel.Controls.Add(Me.Video_EpisodeName_TextBox)
        Me.Video_Panel.Controls.Add(Me.Video_SeasonNumber_TextBox)
        Me.Video_Panel.Controls.Add(Me.Video_EpisodeName_Label)
        Me.Video_Panel.Controls.Add(Me.Video_Description_TextBox)
        Me.Video_Panel.Controls.Add(Me.Video_Description_Label)
        Me.Video_Panel.Controls.Add(Me.Video_Season_Label)
        Me.Video_Panel.Controls.Add(Me.Video_EpisodeID_TextBox)
        Me.Video_Panel.Controls.Add(Me.Video_EpisodeID_Label)
        Me.Video_Panel.Controls.Add(Me.Video_Show_TextBox)
        Me.Video_Panel.Controls.Add(Me.Video_Show_Label)
        Me.Video_Panel.Controls.Add(Me.Video_PicBox)
        Me.Video_Panel.Location = New System.Drawing.Point(620, 97)
        Me.Video_Panel.Name = "Video_Panel"
        Me.Video_Panel.Size = New System.Drawing.Size(473, 389)
        Me.Video_Panel.TabIndex = 2
        '
        'Video_EpisodeName_TextBox
        '
        Me.Video_EpisodeName_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Video_EpisodeName_TextBox.Location = New System.Drawing.Point(200, 184)
        Me.Video_EpisodeName_TextBox.MaxLength = 999
        Me.Video_EpisodeName_TextBox.Name = "Video_EpisodeName_TextBox"
        Me.Video_EpisodeName_TextBox.Size = New System.Drawing.Size(126, 20)
        Me.Video_EpisodeName_TextBox.TabIndex = 36
        Me.Video_EpisodeName_TextBox.Text = "Episode"
        Me.Video_EpisodeName_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Video_SeasonNumber_TextBox
        '
        Me.Video_SeasonNumber_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Video_SeasonNumber_TextBox.Location = New System.Drawing.Point(235, 245)
        Me.Video_SeasonNumber_TextBox.MaxLength = 999
        Me.Video_SeasonNumber_TextBox.Name = "Video_SeasonNumber_TextBox"
        Me.Video_SeasonNumber_TextBox.Size = New System.Drawing.Size(126, 20)
        Me.Video_SeasonNumber_TextBox.TabIndex = 35
        Me.Video_SeasonNumber_TextBox.Text = "Season"
        Me.Video_SeasonNumber_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Video_EpisodeName_Label
        '
        Me.Video_EpisodeName_Label.AutoSize = True
        Me.Video_EpisodeName_Label.Location = New System.Drawing.Point(198, 169)
        Me.Video_EpisodeName_Label.Name = "Video_EpisodeName_Label"
        Me.Video_EpisodeName_Label.Size = New System.Drawing.Size(83, 13)
        Me.Video_EpisodeName_Label.TabIndex = 31
        Me.Video_EpisodeName_Label.Text = "Episode number"
        '
        'Video_Description_TextBox
        '
        Me.Video_Description_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Video_Description_TextBox.Location = New System.Drawing.Point(32, 305)
        Me.Video_Description_TextBox.Multiline = True
        Me.Video_Description_TextBox.Name = "Video_Description_TextBox"
        Me.Video_Description_TextBox.Size = New System.Drawing.Size(113, 21)
        Me.Video_Description_TextBox.TabIndex = 28
        Me.Video_Description_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Video_Description_Label
        '
        Me.Video_Description_Label.AutoSize = True
        Me.Video_Description_Label.Location = New System.Drawing.Point(30, 288)
        Me.Video_Description_Label.Name = "Video_Description_Label"
        Me.Video_Description_Label.Size = New System.Drawing.Size(60, 13)
        Me.Video_Description_Label.TabIndex = 27
        Me.Video_Description_Label.Text = "Description"
        '
        'Video_Season_Label
        '
        Me.Video_Season_Label.AutoSize = True
        Me.Video_Season_Label.Location = New System.Drawing.Point(233, 220)
        Me.Video_Season_Label.Name = "Video_Season_Label"
        Me.Video_Season_Label.Size = New System.Drawing.Size(81, 13)
        Me.Video_Season_Label.TabIndex = 23
        Me.Video_Season_Label.Text = "Season number"
        '
        'Video_EpisodeID_TextBox
        '
        Me.Video_EpisodeID_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Video_EpisodeID_TextBox.Location = New System.Drawing.Point(246, 67)
        Me.Video_EpisodeID_TextBox.Name = "Video_EpisodeID_TextBox"
        Me.Video_EpisodeID_TextBox.Size = New System.Drawing.Size(113, 20)
        Me.Video_EpisodeID_TextBox.TabIndex = 22
        Me.Video_EpisodeID_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Video_EpisodeID_Label
        '
        Me.Video_EpisodeID_Label.AutoSize = True
        Me.Video_EpisodeID_Label.Location = New System.Drawing.Point(162, 70)
        Me.Video_EpisodeID_Label.Name = "Video_EpisodeID_Label"
        Me.Video_EpisodeID_Label.Size = New System.Drawing.Size(58, 13)
        Me.Video_EpisodeID_Label.TabIndex = 21
        Me.Video_EpisodeID_Label.Text = "Episode ID"
        '
        'Video_Show_TextBox
        '
        Me.Video_Show_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Video_Show_TextBox.Location = New System.Drawing.Point(246, 23)
        Me.Video_Show_TextBox.Name = "Video_Show_TextBox"
        Me.Video_Show_TextBox.Size = New System.Drawing.Size(113, 20)
        Me.Video_Show_TextBox.TabIndex = 16
        Me.Video_Show_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Video_Show_Label
        '
        Me.Video_Show_Label.AutoSize = True
        Me.Video_Show_Label.Location = New System.Drawing.Point(198, 26)
        Me.Video_Show_Label.Name = "Video_Show_Label"
        Me.Video_Show_Label.Size = New System.Drawing.Size(33, 13)
        Me.Video_Show_Label.TabIndex = 15
        Me.Video_Show_Label.Text = "Show"
        '
        'Audio_Panel
        '
        Me.Audio_Panel.BackColor = System.Drawing.Color.Transparent
        Me.Audio_Panel.Controls.Add(Me.TempPicBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Album_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Artist_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Title_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Album_Arist_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Album_Arist_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Gener_ComBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Artist_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Group_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Album_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Title_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_PicBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Truck1_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Truck2_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Disk1_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Disk2_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_of2_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Truck_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Disk_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_of1_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Year_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Year_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Comment_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Gener_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Group_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Comment_Label)
        Me.Audio_Panel.Controls.Add(Me.Audio_Composer_TextBox)
        Me.Audio_Panel.Controls.Add(Me.Audio_Composer_Label)
        Me.Audio_Panel.Location = New System.Drawing.Point(27, 130)
        Me.Audio_Panel.Name = "Audio_Panel"
        Me.Audio_Panel.Size = New System.Drawing.Size(543, 432)
        Me.Audio_Panel.TabIndex = 5
        '
        'TempPicBox
        '
        Me.TempPicBox.Location = New System.Drawing.Point(326, -58)
        Me.TempPicBox.Name = "TempPicBox"
        Me.TempPicBox.Size = New System.Drawing.Size(97, 34)
        Me.TempPicBox.TabIndex = 46
        Me.TempPicBox.TabStop = False
        Me.TempPicBox.Visible = False
        '
        'Audio_Album_TextBox
        '
        Me.Audio_Album_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Album_TextBox.Location = New System.Drawing.Point(221, 108)
        Me.Audio_Album_TextBox.Name = "Audio_Album_TextBox"
        Me.Audio_Album_TextBox.Size = New System.Drawing.Size(273, 20)
        Me.Audio_Album_TextBox.TabIndex = 45
        Me.Audio_Album_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Artist_TextBox
        '
        Me.Audio_Artist_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Artist_TextBox.Location = New System.Drawing.Point(221, 75)
        Me.Audio_Artist_TextBox.Name = "Audio_Artist_TextBox"
        Me.Audio_Artist_TextBox.Size = New System.Drawing.Size(273, 20)
        Me.Audio_Artist_TextBox.TabIndex = 44
        Me.Audio_Artist_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Title_TextBox
        '
        Me.Audio_Title_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Title_TextBox.Location = New System.Drawing.Point(221, 30)
        Me.Audio_Title_TextBox.Name = "Audio_Title_TextBox"
        Me.Audio_Title_TextBox.Size = New System.Drawing.Size(273, 20)
        Me.Audio_Title_TextBox.TabIndex = 43
        Me.Audio_Title_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Album_Arist_Label
        '
        Me.Audio_Album_Arist_Label.AutoSize = True
        Me.Audio_Album_Arist_Label.Location = New System.Drawing.Point(155, 139)
        Me.Audio_Album_Arist_Label.Name = "Audio_Album_Arist_Label"
        Me.Audio_Album_Arist_Label.Size = New System.Drawing.Size(64, 13)
        Me.Audio_Album_Arist_Label.TabIndex = 41
        Me.Audio_Album_Arist_Label.Text = "Album_Arist"
        '
        'Audio_Album_Arist_TextBox
        '
        Me.Audio_Album_Arist_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Album_Arist_TextBox.Location = New System.Drawing.Point(230, 136)
        Me.Audio_Album_Arist_TextBox.Name = "Audio_Album_Arist_TextBox"
        Me.Audio_Album_Arist_TextBox.Size = New System.Drawing.Size(273, 20)
        Me.Audio_Album_Arist_TextBox.TabIndex = 42
        Me.Audio_Album_Arist_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Gener_ComBox
        '
        Me.Audio_Gener_ComBox.FormattingEnabled = True
        Me.Audio_Gener_ComBox.Location = New System.Drawing.Point(86, 389)
        Me.Audio_Gener_ComBox.Name = "Audio_Gener_ComBox"
        Me.Audio_Gener_ComBox.Size = New System.Drawing.Size(187, 21)
        Me.Audio_Gener_ComBox.TabIndex = 40
        '
        'Audio_Artist_Label
        '
        Me.Audio_Artist_Label.AutoSize = True
        Me.Audio_Artist_Label.Location = New System.Drawing.Point(162, 84)
        Me.Audio_Artist_Label.Name = "Audio_Artist_Label"
        Me.Audio_Artist_Label.Size = New System.Drawing.Size(33, 13)
        Me.Audio_Artist_Label.TabIndex = 27
        Me.Audio_Artist_Label.Text = "Artist"
        '
        'Audio_Group_Label
        '
        Me.Audio_Group_Label.AutoSize = True
        Me.Audio_Group_Label.Location = New System.Drawing.Point(155, 187)
        Me.Audio_Group_Label.Name = "Audio_Group_Label"
        Me.Audio_Group_Label.Size = New System.Drawing.Size(50, 13)
        Me.Audio_Group_Label.TabIndex = 25
        Me.Audio_Group_Label.Text = "Grouping"
        '
        'Audio_Album_Label
        '
        Me.Audio_Album_Label.AutoSize = True
        Me.Audio_Album_Label.Location = New System.Drawing.Point(168, 111)
        Me.Audio_Album_Label.Name = "Audio_Album_Label"
        Me.Audio_Album_Label.Size = New System.Drawing.Size(36, 13)
        Me.Audio_Album_Label.TabIndex = 23
        Me.Audio_Album_Label.Text = "Album"
        '
        'Audio_Title_Label
        '
        Me.Audio_Title_Label.AutoSize = True
        Me.Audio_Title_Label.Location = New System.Drawing.Point(168, 30)
        Me.Audio_Title_Label.Name = "Audio_Title_Label"
        Me.Audio_Title_Label.Size = New System.Drawing.Size(27, 13)
        Me.Audio_Title_Label.TabIndex = 21
        Me.Audio_Title_Label.Text = "Title"
        '
        'Audio_PicBox
        '
        Me.Audio_PicBox.Location = New System.Drawing.Point(27, 18)
        Me.Audio_PicBox.Name = "Audio_PicBox"
        Me.Audio_PicBox.Size = New System.Drawing.Size(122, 187)
        Me.Audio_PicBox.TabIndex = 21
        Me.Audio_PicBox.TabStop = False
        '
        'Audio_Truck1_TextBox
        '
        Me.Audio_Truck1_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Truck1_TextBox.Location = New System.Drawing.Point(354, 303)
        Me.Audio_Truck1_TextBox.MaxLength = 999
        Me.Audio_Truck1_TextBox.Name = "Audio_Truck1_TextBox"
        Me.Audio_Truck1_TextBox.Size = New System.Drawing.Size(43, 20)
        Me.Audio_Truck1_TextBox.TabIndex = 39
        Me.Audio_Truck1_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Truck2_TextBox
        '
        Me.Audio_Truck2_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Truck2_TextBox.Location = New System.Drawing.Point(444, 303)
        Me.Audio_Truck2_TextBox.MaxLength = 999
        Me.Audio_Truck2_TextBox.Name = "Audio_Truck2_TextBox"
        Me.Audio_Truck2_TextBox.Size = New System.Drawing.Size(43, 20)
        Me.Audio_Truck2_TextBox.TabIndex = 38
        Me.Audio_Truck2_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Disk1_TextBox
        '
        Me.Audio_Disk1_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Disk1_TextBox.Location = New System.Drawing.Point(354, 357)
        Me.Audio_Disk1_TextBox.MaxLength = 999
        Me.Audio_Disk1_TextBox.Name = "Audio_Disk1_TextBox"
        Me.Audio_Disk1_TextBox.Size = New System.Drawing.Size(43, 20)
        Me.Audio_Disk1_TextBox.TabIndex = 37
        Me.Audio_Disk1_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Disk2_TextBox
        '
        Me.Audio_Disk2_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Disk2_TextBox.Location = New System.Drawing.Point(444, 357)
        Me.Audio_Disk2_TextBox.MaxLength = 999
        Me.Audio_Disk2_TextBox.Name = "Audio_Disk2_TextBox"
        Me.Audio_Disk2_TextBox.Size = New System.Drawing.Size(43, 20)
        Me.Audio_Disk2_TextBox.TabIndex = 36
        Me.Audio_Disk2_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_of2_Label
        '
        Me.Audio_of2_Label.AutoSize = True
        Me.Audio_of2_Label.Location = New System.Drawing.Point(406, 360)
        Me.Audio_of2_Label.Name = "Audio_of2_Label"
        Me.Audio_of2_Label.Size = New System.Drawing.Size(17, 13)
        Me.Audio_of2_Label.TabIndex = 35
        Me.Audio_of2_Label.Text = "of"
        '
        'Audio_Truck_Label
        '
        Me.Audio_Truck_Label.AutoSize = True
        Me.Audio_Truck_Label.Location = New System.Drawing.Point(344, 288)
        Me.Audio_Truck_Label.Name = "Audio_Truck_Label"
        Me.Audio_Truck_Label.Size = New System.Drawing.Size(72, 13)
        Me.Audio_Truck_Label.TabIndex = 34
        Me.Audio_Truck_Label.Text = "Track number"
        '
        'Audio_Disk_Label
        '
        Me.Audio_Disk_Label.AutoSize = True
        Me.Audio_Disk_Label.Location = New System.Drawing.Point(352, 342)
        Me.Audio_Disk_Label.Name = "Audio_Disk_Label"
        Me.Audio_Disk_Label.Size = New System.Drawing.Size(65, 13)
        Me.Audio_Disk_Label.TabIndex = 33
        Me.Audio_Disk_Label.Text = "Disk number"
        '
        'Audio_of1_Label
        '
        Me.Audio_of1_Label.AutoSize = True
        Me.Audio_of1_Label.Location = New System.Drawing.Point(406, 306)
        Me.Audio_of1_Label.Name = "Audio_of1_Label"
        Me.Audio_of1_Label.Size = New System.Drawing.Size(17, 13)
        Me.Audio_of1_Label.TabIndex = 32
        Me.Audio_of1_Label.Text = "of"
        '
        'Audio_Year_Label
        '
        Me.Audio_Year_Label.AutoSize = True
        Me.Audio_Year_Label.Location = New System.Drawing.Point(349, 249)
        Me.Audio_Year_Label.Name = "Audio_Year_Label"
        Me.Audio_Year_Label.Size = New System.Drawing.Size(29, 13)
        Me.Audio_Year_Label.TabIndex = 31
        Me.Audio_Year_Label.Text = "Year"
        '
        'Audio_Year_TextBox
        '
        Me.Audio_Year_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Year_TextBox.Location = New System.Drawing.Point(408, 246)
        Me.Audio_Year_TextBox.MaxLength = 9999
        Me.Audio_Year_TextBox.Name = "Audio_Year_TextBox"
        Me.Audio_Year_TextBox.Size = New System.Drawing.Size(113, 20)
        Me.Audio_Year_TextBox.TabIndex = 30
        Me.Audio_Year_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Comment_TextBox
        '
        Me.Audio_Comment_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Comment_TextBox.Location = New System.Drawing.Point(86, 279)
        Me.Audio_Comment_TextBox.Multiline = True
        Me.Audio_Comment_TextBox.Name = "Audio_Comment_TextBox"
        Me.Audio_Comment_TextBox.Size = New System.Drawing.Size(242, 99)
        Me.Audio_Comment_TextBox.TabIndex = 29
        Me.Audio_Comment_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Gener_Label
        '
        Me.Audio_Gener_Label.AutoSize = True
        Me.Audio_Gener_Label.Location = New System.Drawing.Point(20, 398)
        Me.Audio_Gener_Label.Name = "Audio_Gener_Label"
        Me.Audio_Gener_Label.Size = New System.Drawing.Size(36, 13)
        Me.Audio_Gener_Label.TabIndex = 25
        Me.Audio_Gener_Label.Text = "Genre"
        '
        'Audio_Group_TextBox
        '
        Me.Audio_Group_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Group_TextBox.Location = New System.Drawing.Point(221, 184)
        Me.Audio_Group_TextBox.Name = "Audio_Group_TextBox"
        Me.Audio_Group_TextBox.Size = New System.Drawing.Size(273, 20)
        Me.Audio_Group_TextBox.TabIndex = 26
        Me.Audio_Group_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Comment_Label
        '
        Me.Audio_Comment_Label.AutoSize = True
        Me.Audio_Comment_Label.Location = New System.Drawing.Point(32, 282)
        Me.Audio_Comment_Label.Name = "Audio_Comment_Label"
        Me.Audio_Comment_Label.Size = New System.Drawing.Size(52, 13)
        Me.Audio_Comment_Label.TabIndex = 23
        Me.Audio_Comment_Label.Text = "Comment"
        '
        'Audio_Composer_TextBox
        '
        Me.Audio_Composer_TextBox.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Audio_Composer_TextBox.Location = New System.Drawing.Point(86, 243)
        Me.Audio_Composer_TextBox.Name = "Audio_Composer_TextBox"
        Me.Audio_Composer_TextBox.Size = New System.Drawing.Size(237, 20)
        Me.Audio_Composer_TextBox.TabIndex = 22
        Me.Audio_Composer_TextBox.TextBackGroundColor = System.Drawing.Color.White
        '
        'Audio_Composer_Label
        '
        Me.Audio_Composer_Label.AutoSize = True
        Me.Audio_Composer_Label.Location = New System.Drawing.Point(27, 246)
        Me.Audio_Composer_Label.Name = "Audio_Composer_Label"
        Me.Audio_Composer_Label.Size = New System.Drawing.Size(55, 13)
        Me.Audio_Composer_Label.TabIndex = 21
        Me.Audio_Composer_Label.Text = "Composer"
        '
        'TitleLab
        '
        Me.TitleLab.AutoSize = True
        Me.TitleLab.BackColor = System.Drawing.Color.Transparent
        Me.TitleLab.Location = New System.Drawing.Point(25, 10)
        Me.TitleLab.Name = "TitleLab"
        Me.TitleLab.Size = New System.Drawing.Size(82, 13)
        Me.TitleLab.TabIndex = 171
        Me.TitleLab.Text = "Meatedata Info"
        '
        'MainImage
        '
        Me.MainImage.Location = New System.Drawing.Point(609, 28)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(100, 50)
        Me.MainImage.TabIndex = 172
        Me.MainImage.TabStop = False
        '
        'Delete_Btn
        '
        Me.Delete_Btn.BackColor = System.Drawing.Color.Transparent
        Me.Delete_Btn.ButtonBackground = Nothing
        Me.Delete_Btn.ButtonBackgroundB = Nothing
        Me.Delete_Btn.ButtonIcon = Nothing
        Me.Delete_Btn.Caption = "Delete"
        Me.Delete_Btn.LabHint = True
        Me.Delete_Btn.Location = New System.Drawing.Point(320, 568)
        Me.Delete_Btn.MouDisabled = Nothing
        Me.Delete_Btn.MouDisabledB = Nothing
        Me.Delete_Btn.MouMouseDown = Nothing
        Me.Delete_Btn.MouMouseDownB = Nothing
        Me.Delete_Btn.MouMouseOn = Nothing
        Me.Delete_Btn.MouMouseOnB = Nothing
        Me.Delete_Btn.MouNormal = Nothing
        Me.Delete_Btn.MouNormalB = Nothing
        Me.Delete_Btn.Name = "Delete_Btn"
        Me.Delete_Btn.Selected = True
        Me.Delete_Btn.SelectedImage = Nothing
        Me.Delete_Btn.SetTip = ""
        Me.Delete_Btn.ShowCaption = True
        Me.Delete_Btn.ShowIcon = False
        Me.Delete_Btn.Size = New System.Drawing.Size(67, 27)
        Me.Delete_Btn.TabIndex = 179
        Me.Delete_Btn.TextMove = True
        '
        'ExitBtn
        '
        Me.ExitBtn.BackColor = System.Drawing.Color.Transparent
        Me.ExitBtn.ButtonBackground = Nothing
        Me.ExitBtn.ButtonBackgroundB = Nothing
        Me.ExitBtn.ButtonIcon = Nothing
        Me.ExitBtn.Caption = "Exit"
        Me.ExitBtn.LabHint = True
        Me.ExitBtn.Location = New System.Drawing.Point(990, 12)
        Me.ExitBtn.MouDisabled = Nothing
        Me.ExitBtn.MouDisabledB = Nothing
        Me.ExitBtn.MouMouseDown = Nothing
        Me.ExitBtn.MouMouseDownB = Nothing
        Me.ExitBtn.MouMouseOn = Nothing
        Me.ExitBtn.MouMouseOnB = Nothing
        Me.ExitBtn.MouNormal = Nothing
        Me.ExitBtn.MouNormalB = Nothing
        Me.ExitBtn.Name = "ExitBtn"
        Me.ExitBtn.Selected = True
        Me.ExitBtn.SelectedImage = Nothing
        Me.ExitBtn.SetTip = ""
        Me.ExitBtn.ShowCaption = True
        Me.ExitBtn.ShowIcon = False
        Me.ExitBtn.Size = New System.Drawing.Size(67, 27)
        Me.ExitBtn.TabIndex = 178
        Me.ExitBtn.TextMove = True
        '
        'Reset_Button
        '
        Me.Reset_Button.BackColor = System.Drawing.Color.Transparent
        Me.Reset_Button.ButtonBackground = Nothing
        Me.Reset_Button.ButtonBackgroundB = Nothing
        Me.Reset_Button.ButtonIcon = Nothing
        Me.Reset_Button.Caption = "Reset"
        Me.Reset_Button.LabHint = True
        Me.Reset_Button.Location = New System.Drawing.Point(223, 568)
        Me.Reset_Button.MouDisabled = Nothing
        Me.Reset_Button.MouDisabledB = Nothing
        Me.Reset_Button.MouMouseDown = Nothing
        Me.Reset_Button.MouMouseDownB = Nothing
        Me.Reset_Button.MouMouseOn = Nothing
        Me.Reset_Button.MouMouseOnB = Nothing
        Me.Reset_Button.MouNormal = Nothing
        Me.Reset_Button.MouNormalB = Nothing
        Me.Reset_Button.Name = "Reset_Button"
        Me.Reset_Button.Selected = True
        Me.Reset_Button.SelectedImage = Nothing
        Me.Reset_Button.SetTip = ""
        Me.Reset_Button.ShowCaption = True
        Me.Reset_Button.ShowIcon = False
        Me.Reset_Button.Size = New System.Drawing.Size(67, 27)
        Me.Reset_Button.TabIndex = 177
        Me.Reset_Button.TextMove = True
        '
        'Up_Button
        '
        Me.Up_Button.ButtonBackground = Nothing
        Me.Up_Button.ButtonBackgroundB = Nothing
        Me.Up_Button.ButtonIcon = Nothing
        Me.Up_Button.Caption = "Up"
        Me.Up_Button.LabHint = True
        Me.Up_Button.Location = New System.Drawing.Point(135, 572)
        Me.Up_Button.MouDisabled = Nothing
        Me.Up_Button.MouDisabledB = Nothing
        Me.Up_Button.MouMouseDown = Nothing
        Me.Up_Button.MouMouseDownB = Nothing
        Me.Up_Button.MouMouseOn = Nothing
        Me.Up_Button.MouMouseOnB = Nothing
        Me.Up_Button.MouNormal = Nothing
        Me.Up_Button.MouNormalB = Nothing
        Me.Up_Button.Name = "Up_Button"
        Me.Up_Button.Selected = True
        Me.Up_Button.SelectedImage = Nothing
        Me.Up_Button.SetTip = ""
        Me.Up_Button.ShowCaption = True
        Me.Up_Button.ShowIcon = False
        Me.Up_Button.Size = New System.Drawing.Size(67, 27)
        Me.Up_Button.TabIndex = 176
        Me.Up_Button.TextMove = True
        '
        'Next_Button
        '
        Me.Next_Button.BackColor = System.Drawing.Color.Transparent
        Me.Next_Button.ButtonBackground = Nothing
        Me.Next_Button.ButtonBackgroundB = Nothing
        Me.Next_Button.ButtonIcon = Nothing
        Me.Next_Button.Caption = "Next"
        Me.Next_Button.LabHint = True
        Me.Next_Button.Location = New System.Drawing.Point(61, 572)
        Me.Next_Button.MouDisabled = Nothing
        Me.Next_Button.MouDisabledB = Nothing
        Me.Next_Button.MouMouseDown = Nothing
        Me.Next_Button.MouMouseDownB = Nothing
        Me.Next_Button.MouMouseOn = Nothing
        Me.Next_Button.MouMouseOnB = Nothing
        Me.Next_Button.MouNormal = Nothing
        Me.Next_Button.MouNormalB = Nothing
        Me.Next_Button.Name = "Next_Button"
        Me.Next_Button.Selected = True
        Me.Next_Button.SelectedImage = Nothing
        Me.Next_Button.SetTip = ""
        Me.Next_Button.ShowCaption = True
        Me.Next_Button.ShowIcon = False
        Me.Next_Button.Size = New System.Drawing.Size(67, 27)
        Me.Next_Button.TabIndex = 175
        Me.Next_Button.TextMove = True
        '
        'VideoSetting_Button
        '
        Me.VideoSetting_Button.ButtonBackground = Nothing
        Me.VideoSetting_Button.ButtonBackgroundB = Nothing
        Me.VideoSetting_Button.ButtonIcon = Nothing
        Me.VideoSetting_Button.Caption = "Video"
        Me.VideoSetting_Button.LabHint = True
        Me.VideoSetting_Button.Location = New System.Drawing.Point(223, 97)
        Me.VideoSetting_Button.MouDisabled = Nothing
        Me.VideoSetting_Button.MouDisabledB = Nothing
        Me.VideoSetting_Button.MouMouseDown = Nothing
        Me.VideoSetting_Button.MouMouseDownB = Nothing
        Me.VideoSetting_Button.MouMouseOn = Nothing
        Me.VideoSetting_Button.MouMouseOnB = Nothing
        Me.VideoSetting_Button.MouNormal = Nothing
        Me.VideoSetting_Button.MouNormalB = Nothing
        Me.VideoSetting_Button.Name = "VideoSetting_Button"
        Me.VideoSetting_Button.Selected = False
        Me.VideoSetting_Button.SelectedImage = Nothing
        Me.VideoSetting_Button.SetTip = ""
        Me.VideoSetting_Button.ShowCaption = True
        Me.VideoSetting_Button.ShowIcon = False
        Me.VideoSetting_Button.Size = New System.Drawing.Size(67, 27)
        Me.VideoSetting_Button.TabIndex = 174
        Me.VideoSetting_Button.TextMove = True
        '
        'InfoSetting_Button
        '
        Me.InfoSetting_Button.ButtonBackground = Nothing
        Me.InfoSetting_Button.ButtonBackgroundB = Nothing
        Me.InfoSetting_Button.ButtonIcon = Nothing
        Me.InfoSetting_Button.Caption = "Info"
        Me.InfoSetting_Button.LabHint = True
        Me.InfoSetting_Button.Location = New System.Drawing.Point(135, 97)
        Me.InfoSetting_Button.MouDisabled = Nothing
        Me.InfoSetting_Button.MouDisabledB = Nothing
        Me.InfoSetting_Button.MouMouseDown = Nothing
        Me.InfoSetting_Button.MouMouseDownB = Nothing
        Me.InfoSetting_Button.MouMouseOn = Nothing
        Me.InfoSetting_Button.MouMouseOnB = Nothing
        Me.InfoSetting_Button.MouNormal = Nothing
        Me.InfoSetting_Button.MouNormalB = Nothing
        Me.InfoSetting_Button.Name = "InfoSetting_Button"
        Me.InfoSetting_Button.Selected = True
        Me.InfoSetting_Button.SelectedImage = Nothing
        Me.InfoSetting_Button.SetTip = ""
        Me.InfoSetting_Button.ShowCaption = True
        Me.InfoSetting_Button.ShowIcon = False
        Me.InfoSetting_Button.Size = New System.Drawing.Size(67, 27)
        Me.InfoSetting_Button.TabIndex = 173
        Me.InfoSetting_Button.TextMove = True
        '
        'ImgPreList
        '
        Me.ImgPreList.BackColor = System.Drawing.Color.Transparent
        Me.ImgPreList.CanDelete = False
        Me.ImgPreList.ElementImgSize = New System.Drawing.Size(0, 0)
        Me.ImgPreList.ElementSpacing = 4
        Me.ImgPreList.Location = New System.Drawing.Point(39, 28)
        Me.ImgPreList.Name = "ImgPreList"
        Me.ImgPreList.PictureBoxBorderColorStr = Nothing
        Me.ImgPreList.Size = New System.Drawing.Size(542, 44)
        Me.ImgPreList.TabIndex = 170
        '
        'CancelBtn
        '
        Me.CancelBtn.BackColor = System.Drawing.Color.Transparent
        Me.CancelBtn.ButtonBackground = Nothing
        Me.CancelBtn.ButtonBackgroundB = Nothing
        Me.CancelBtn.ButtonIcon = Nothing
        Me.CancelBtn.Caption = "Cancel"
        Me.CancelBtn.LabHint = True
        Me.CancelBtn.Location = New System.Drawing.Point(581, 568)
        Me.CancelBtn.MouDisabled = Nothing
        Me.CancelBtn.MouDisabledB = Nothing
        Me.CancelBtn.MouMouseDown = Nothing
        Me.CancelBtn.MouMouseDownB = Nothing
        Me.CancelBtn.MouMouseOn = Nothing
        Me.CancelBtn.MouMouseOnB = Nothing
        Me.CancelBtn.MouNormal = Nothing
        Me.CancelBtn.MouNormalB = Nothing
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Selected = False
        Me.CancelBtn.SelectedImage = Nothing
        Me.CancelBtn.SetTip = ""
        Me.CancelBtn.ShowCaption = True
        Me.CancelBtn.ShowIcon = True
        Me.CancelBtn.Size = New System.Drawing.Size(73, 31)
        Me.CancelBtn.TabIndex = 4
        Me.CancelBtn.TextMove = True
        '
        'OKBtn
        '
        Me.OKBtn.BackColor = System.Drawing.Color.Transparent
        Me.OKBtn.ButtonBackground = Nothing
        Me.OKBtn.ButtonBackgroundB = Nothing
        Me.OKBtn.ButtonIcon = Nothing
        Me.OKBtn.Caption = "OK"
        Me.OKBtn.LabHint = True
        Me.OKBtn.Location = New System.Drawing.Point(461, 568)
        Me.OKBtn.MouDisabled = Nothing
        Me.OKBtn.MouDisabledB = Nothing
        Me.OKBtn.MouMouseDown = Nothing
        Me.OKBtn.MouMouseDownB = Nothing
        Me.OKBtn.MouMouseOn = Nothing
        Me.OKBtn.MouMouseOnB = Nothing
        Me.OKBtn.MouNormal = Nothing
        Me.OKBtn.MouNormalB = Nothing
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Selected = False
        Me.OKBtn.SelectedImage = Nothing
        Me.OKBtn.SetTip = ""
        Me.OKBtn.ShowCaption = True
        Me.OKBtn.ShowIcon = True
        Me.OKBtn.Size = New System.Drawing.Size(60, 31)
        Me.OKBtn.TabIndex = 3
        Me.OKBtn.TextMove = True
        '
        'FrmMetadata1
        '
        Me.ClientSize = New System.Drawing.Size(1105, 611)
        Me.Controls.Add(Me.Delete_Btn)
        Me.Controls.Add(Me.ExitBtn)
        Me.Controls.Add(Me.Reset_Button)
        Me.Controls.Add(Me.Up_Button)
        Me.Controls.Add(Me.Next_Button)
        Me.Controls.Add(Me.VideoSetting_Button)
        Me.Controls.Add(Me.InfoSetting_Button)
        Me.Controls.Add(Me.Video_Panel)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.TitleLab)
        Me.Controls.Add(Me.ImgPreList)
        Me.Controls.Add(Me.Audio_Panel)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Name = "FrmMetadata"
        Me.Text = "Metadata Info"
        CType(Me.Video_PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Video_Panel.ResumeLayout(False)
        Me.Video_Panel.PerformLayout()
        Me.Audio_Panel.ResumeLayout(False)
        Me.Audio_Panel.PerformLayout()
        CType(Me.TempPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Audio_PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private WithEvents Video_PicBox As System.Windows.Forms.PictureBox
    Private Video_Panel As System.Windows.Forms.Panel
    Private Audio_Panel As System.Windows.Forms.Panel
    Private Audio_Composer_Label As System.Windows.Forms.Label
    Private TempPicBox As System.Windows.Forms.PictureBox
    Private WithEvents Audio_Album_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Artist_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Title_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Audio_Album_Arist_Label As System.Windows.Forms.Label
    Private WithEvents Audio_Album_Arist_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Gener_ComBox As System.Windows.Forms.ComboBox
    Private Audio_Artist_Label As System.Windows.Forms.Label
    Private Audio_Group_Label As System.Windows.Forms.Label
    Private Audio_Album_Label As System.Windows.Forms.Label
    Private Audio_Title_Label As System.Windows.Forms.Label
    Private WithEvents Audio_PicBox As System.Windows.Forms.PictureBox
    Private WithEvents Audio_Truck1_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Truck2_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Disk1_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Disk2_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Audio_of2_Label As System.Windows.Forms.Label
    Private Audio_Truck_Label As System.Windows.Forms.Label
    Private Audio_Disk_Label As System.Windows.Forms.Label
    Private Audio_of1_Label As System.Windows.Forms.Label
    Private Audio_Year_Label As System.Windows.Forms.Label
    Private WithEvents Audio_Year_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Audio_Comment_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Audio_Gener_Label As System.Windows.Forms.Label
    Private WithEvents Audio_Group_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Audio_Comment_Label As System.Windows.Forms.Label
    Private WithEvents Audio_Composer_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Video_Show_Label As System.Windows.Forms.Label
    Private WithEvents Video_Show_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Video_EpisodeID_Label As System.Windows.Forms.Label
    Private WithEvents Video_EpisodeID_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Video_Season_Label As System.Windows.Forms.Label
    Private WithEvents Video_SeasonNumber_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private Video_EpisodeName_Label As System.Windows.Forms.Label
    Private Video_Description_Label As System.Windows.Forms.Label
    Private WithEvents Video_Description_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private WithEvents Video_EpisodeName_TextBox As WELVALIX.Controls.WELVALIXTextBox
    Private TitleLab As System.Windows.Forms.Label
    Private WithEvents MainImage As System.Windows.Forms.PictureBox
    Private WithEvents timer1 As System.Windows.Forms.Timer
    Private WithEvents Delete_Btn As WELVALIX.Controls.ImageButton
    Private WithEvents ExitBtn As WELVALIX.Controls.ImageButton
    Private WithEvents Reset_Button As WELVALIX.Controls.ImageButton
    Private Up_Button As WELVALIX.Controls.ImageButton
    Private Next_Button As WELVALIX.Controls.ImageButton
    Private WithEvents VideoSetting_Button As WELVALIX.Controls.ImageButton
    Private WithEvents InfoSetting_Button As WELVALIX.Controls.ImageButton
    Private ImgPreList As ImagePreviewList

    Private WithEvents CancelBtn As WELVALIX.Controls.ImageButton
    Private WithEvents OKBtn As WELVALIX.Controls.ImageButton
End Class
