<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskViewItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Btn_MediaData = New WELVALIX.Controls.ImageButton()
        Me.cmsAudioStreamSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.labProgress = New WELVALIX.Controls.WELVALIXLabel()
        Me.LabSubTitle = New WELVALIX.Controls.WELVALIXLabel()
        Me.LabAudioInfo = New WELVALIX.Controls.WELVALIXLabel()
        Me.Pic_SubTitle = New System.Windows.Forms.PictureBox()
        Me.Pic_AudioInfo = New System.Windows.Forms.PictureBox()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.Btn_AudioStream = New WELVALIX.Controls.ImageButton()
        Me.ProgressBarConvert = New WELVALIX.Controls.PlayProgressBar()
        Me.LabViewSize = New WELVALIX.Controls.WELVALIXLabel()
        Me.LabFileTime = New WELVALIX.Controls.WELVALIXLabel()
        Me.LabOutName = New WELVALIX.Controls.WELVALIXLabel()
        Me.Pic_ViewSize = New System.Windows.Forms.PictureBox()
        Me.Pic_AudioStream = New System.Windows.Forms.PictureBox()
        Me.Pic_FileTime = New System.Windows.Forms.PictureBox()
        Me.Pic_OutName = New System.Windows.Forms.PictureBox()
        Me.Pic_Thumbnail = New System.Windows.Forms.PictureBox()
        Me.Txt_OutName = New System.Windows.Forms.TextBox()
        Me.pan_operation = New WELVALIX.Controls.DoubleBufferedPanel()
        Me.Btn_ConvertType = New WELVALIX.Controls.ImageButton()
        Me.Pic_ConvertState = New System.Windows.Forms.PictureBox()
        Me.Btn_MoveDown = New WELVALIX.Controls.ImageButton()
        Me.Btn_Delete = New WELVALIX.Controls.ImageButton()
        Me.Btn_MoveUp = New WELVALIX.Controls.ImageButton()
        Me.Btn_Stop = New WELVALIX.Controls.ImageButton()
        CType(Me.Pic_SubTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_AudioInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_ViewSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_AudioStream, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_FileTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_OutName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Thumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan_operation.SuspendLayout()
        CType(Me.Pic_ConvertState, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_MediaData
        '
        Me.Btn_MediaData.BackColor = System.Drawing.Color.Transparent
        Me.Btn_MediaData.ButtonBackground = Nothing
        Me.Btn_MediaData.ButtonBackgroundB = Nothing
        Me.Btn_MediaData.ButtonIcon = Nothing
        Me.Btn_MediaData.Caption = "SetMediaDataBtn"
        Me.Btn_MediaData.LabHint = True
        Me.Btn_MediaData.Location = New System.Drawing.Point(87, 81)
        Me.Btn_MediaData.MouDisabled = Nothing
        Me.Btn_MediaData.MouDisabledB = Nothing
        Me.Btn_MediaData.MouMouseDown = Nothing
        Me.Btn_MediaData.MouMouseDownB = Nothing
        Me.Btn_MediaData.MouMouseOn = Nothing
        Me.Btn_MediaData.MouMouseOnB = Nothing
        Me.Btn_MediaData.MouNormal = Nothing
        Me.Btn_MediaData.MouNormalB = Nothing
        Me.Btn_MediaData.Name = "Btn_MediaData"
        Me.Btn_MediaData.Selected = False
        Me.Btn_MediaData.SelectedImage = Nothing
        Me.Btn_MediaData.SetTip = "Edit metadata"
        Me.Btn_MediaData.ShowCaption = True
        Me.Btn_MediaData.ShowIcon = False
        Me.Btn_MediaData.Size = New System.Drawing.Size(48, 20)
        Me.Btn_MediaData.TabIndex = 173
        Me.Btn_MediaData.TextMove = False
        Me.Btn_MediaData.Visible = False
        '
        'cmsAudioStreamSelect
        '
        Me.cmsAudioStreamSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.cmsAudioStreamSelect.Name = "cmsAudioStreamSelect"
        Me.cmsAudioStreamSelect.Size = New System.Drawing.Size(61, 4)
        '
        'labProgress
        '
        Me.labProgress.AutoSize = True
        Me.labProgress.BackColor = System.Drawing.Color.Transparent
        Me.labProgress.Location = New System.Drawing.Point(411, 71)
        Me.labProgress.Name = "labProgress"
        Me.labProgress.Size = New System.Drawing.Size(20, 17)
        Me.labProgress.TabIndex = 172
        Me.labProgress.Text = "lab"
        Me.labProgress.Visible = False
        '
        'LabSubTitle
        '
        Me.LabSubTitle.AutoSize = True
        Me.LabSubTitle.Location = New System.Drawing.Point(382, 115)
        Me.LabSubTitle.Name = "LabSubTitle"
        Me.LabSubTitle.Size = New System.Drawing.Size(45, 17)
        Me.LabSubTitle.TabIndex = 170
        Me.LabSubTitle.Text = "SubTitle"
        Me.LabSubTitle.Visible = False
        '
        'LabAudioInfo
        '
        Me.LabAudioInfo.AutoSize = True
        Me.LabAudioInfo.Location = New System.Drawing.Point(357, 32)
        Me.LabAudioInfo.Name = "LabAudioInfo"
        Me.LabAudioInfo.Size = New System.Drawing.Size(53, 17)
        Me.LabAudioInfo.TabIndex = 169
        Me.LabAudioInfo.Text = "AudioInfo"
        Me.LabAudioInfo.Visible = False
        '
        'Pic_SubTitle
        '
        Me.Pic_SubTitle.BackColor = System.Drawing.Color.Transparent
        Me.Pic_SubTitle.Location = New System.Drawing.Point(333, 109)
        Me.Pic_SubTitle.Name = "Pic_SubTitle"
        Me.Pic_SubTitle.Size = New System.Drawing.Size(28, 21)
        Me.Pic_SubTitle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_SubTitle.TabIndex = 168
        Me.Pic_SubTitle.TabStop = False
        Me.Pic_SubTitle.Visible = False
        '
        'Pic_AudioInfo
        '
        Me.Pic_AudioInfo.BackColor = System.Drawing.Color.Transparent
        Me.Pic_AudioInfo.Location = New System.Drawing.Point(317, 28)
        Me.Pic_AudioInfo.Name = "Pic_AudioInfo"
        Me.Pic_AudioInfo.Size = New System.Drawing.Size(28, 21)
        Me.Pic_AudioInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_AudioInfo.TabIndex = 167
        Me.Pic_AudioInfo.TabStop = False
        Me.Pic_AudioInfo.Visible = False
        '
        'MainImage
        '
        Me.MainImage.Location = New System.Drawing.Point(3, 3)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(105, 12)
        Me.MainImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.MainImage.TabIndex = 166
        Me.MainImage.TabStop = False
        '
        'Btn_AudioStream
        '
        Me.Btn_AudioStream.BackColor = System.Drawing.Color.DarkRed
        Me.Btn_AudioStream.ButtonBackground = Nothing
        Me.Btn_AudioStream.ButtonBackgroundB = Nothing
        Me.Btn_AudioStream.ButtonIcon = Nothing
        Me.Btn_AudioStream.Caption = ""
        Me.Btn_AudioStream.LabHint = True
        Me.Btn_AudioStream.Location = New System.Drawing.Point(215, 71)
        Me.Btn_AudioStream.MouDisabled = Nothing
        Me.Btn_AudioStream.MouDisabledB = Nothing
        Me.Btn_AudioStream.MouMouseDown = Nothing
        Me.Btn_AudioStream.MouMouseDownB = Nothing
        Me.Btn_AudioStream.MouMouseOn = Nothing
        Me.Btn_AudioStream.MouMouseOnB = Nothing
        Me.Btn_AudioStream.MouNormal = Nothing
        Me.Btn_AudioStream.MouNormalB = Nothing
        Me.Btn_AudioStream.Name = "Btn_AudioStream"
        Me.Btn_AudioStream.Selected = False
        Me.Btn_AudioStream.SelectedImage = Nothing
        Me.Btn_AudioStream.SetTip = ""
        Me.Btn_AudioStream.ShowCaption = False
        Me.Btn_AudioStream.ShowIcon = False
        Me.Btn_AudioStream.Size = New System.Drawing.Size(71, 26)
        Me.Btn_AudioStream.TabIndex = 165
        Me.Btn_AudioStream.TextMove = False
        '
        'ProgressBarConvert
        '
        Me.ProgressBarConvert.AlwayChangeValue = False
        Me.ProgressBarConvert.AlwayShowProgressBtn = False
        Me.ProgressBarConvert.BackColor = System.Drawing.Color.Transparent
        Me.ProgressBarConvert.CanChangeProgressByMouse = False
        Me.ProgressBarConvert.ElementOffset_X = 7
        Me.ProgressBarConvert.ForeColor = System.Drawing.Color.Transparent
        Me.ProgressBarConvert.ForeImage = Nothing
        Me.ProgressBarConvert.Location = New System.Drawing.Point(305, 71)
        Me.ProgressBarConvert.MaxValue = CType(100, Long)
        Me.ProgressBarConvert.Name = "ProgressBarConvert"
        Me.ProgressBarConvert.ProgressBackImage = Nothing
        Me.ProgressBarConvert.ProgressHeight = 0
        Me.ProgressBarConvert.ProgressWidth = 86
        Me.ProgressBarConvert.Size = New System.Drawing.Size(100, 15)
        Me.ProgressBarConvert.TabIndex = 164
        Me.ProgressBarConvert.Value = CType(0, Long)
        Me.ProgressBarConvert.ValueBtnColor = System.Drawing.Color.Transparent
        Me.ProgressBarConvert.ValueBtnImage = Nothing
        Me.ProgressBarConvert.ValueBtnRectangle = New System.Drawing.Rectangle(0, 0, 15, 15)
        Me.ProgressBarConvert.ValueImageBtnDefault = Nothing
        Me.ProgressBarConvert.ValueImageBtnDisabled = Nothing
        Me.ProgressBarConvert.ValueImageBtnDown = Nothing
        Me.ProgressBarConvert.ValueImageBtnOn = Nothing
        Me.ProgressBarConvert.Visible = False
        '
        'LabViewSize
        '
        Me.LabViewSize.AutoSize = True
        Me.LabViewSize.BackColor = System.Drawing.Color.Transparent
        Me.LabViewSize.Location = New System.Drawing.Point(256, 115)
        Me.LabViewSize.Name = "LabViewSize"
        Me.LabViewSize.Size = New System.Drawing.Size(52, 17)
        Me.LabViewSize.TabIndex = 163
        Me.LabViewSize.Text = "View Size"
        '
        'LabFileTime
        '
        Me.LabFileTime.AutoSize = True
        Me.LabFileTime.BackColor = System.Drawing.Color.Transparent
        Me.LabFileTime.Location = New System.Drawing.Point(212, 115)
        Me.LabFileTime.Name = "LabFileTime"
        Me.LabFileTime.Size = New System.Drawing.Size(0, 13)
        Me.LabFileTime.TabIndex = 162
        '
        'LabOutName
        '
        Me.LabOutName.AutoSize = True
        Me.LabOutName.BackColor = System.Drawing.Color.Transparent
        Me.LabOutName.Location = New System.Drawing.Point(167, 53)
        Me.LabOutName.Name = "LabOutName"
        Me.LabOutName.Size = New System.Drawing.Size(35, 17)
        Me.LabOutName.TabIndex = 161
        Me.LabOutName.Text = "label1"
        '
        'Pic_ViewSize
        '
        Me.Pic_ViewSize.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ViewSize.Location = New System.Drawing.Point(227, 115)
        Me.Pic_ViewSize.Name = "Pic_ViewSize"
        Me.Pic_ViewSize.Size = New System.Drawing.Size(23, 16)
        Me.Pic_ViewSize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_ViewSize.TabIndex = 160
        Me.Pic_ViewSize.TabStop = False
        '
        'Pic_AudioStream
        '
        Me.Pic_AudioStream.BackColor = System.Drawing.Color.Transparent
        Me.Pic_AudioStream.Location = New System.Drawing.Point(148, 109)
        Me.Pic_AudioStream.Name = "Pic_AudioStream"
        Me.Pic_AudioStream.Size = New System.Drawing.Size(23, 16)
        Me.Pic_AudioStream.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_AudioStream.TabIndex = 159
        Me.Pic_AudioStream.TabStop = False
        '
        'Pic_FileTime
        '
        Me.Pic_FileTime.BackColor = System.Drawing.Color.Transparent
        Me.Pic_FileTime.Location = New System.Drawing.Point(179, 115)
        Me.Pic_FileTime.Name = "Pic_FileTime"
        Me.Pic_FileTime.Size = New System.Drawing.Size(23, 16)
        Me.Pic_FileTime.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_FileTime.TabIndex = 158
        Me.Pic_FileTime.TabStop = False
        '
        'Pic_OutName
        '
        Me.Pic_OutName.BackColor = System.Drawing.Color.Transparent
        Me.Pic_OutName.Location = New System.Drawing.Point(112, 33)
        Me.Pic_OutName.Name = "Pic_OutName"
        Me.Pic_OutName.Size = New System.Drawing.Size(23, 16)
        Me.Pic_OutName.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_OutName.TabIndex = 157
        Me.Pic_OutName.TabStop = False
        '
        'Pic_Thumbnail
        '
        Me.Pic_Thumbnail.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Thumbnail.Location = New System.Drawing.Point(3, 38)
        Me.Pic_Thumbnail.Name = "Pic_Thumbnail"
        Me.Pic_Thumbnail.Size = New System.Drawing.Size(85, 63)
        Me.Pic_Thumbnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_Thumbnail.TabIndex = 156
        Me.Pic_Thumbnail.TabStop = False
        '
        'Txt_OutName
        '
        Me.Txt_OutName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Txt_OutName.Location = New System.Drawing.Point(150, 28)
        Me.Txt_OutName.Name = "Txt_OutName"
        Me.Txt_OutName.Size = New System.Drawing.Size(100, 13)
        Me.Txt_OutName.TabIndex = 155
        Me.Txt_OutName.Visible = False
        '
        'pan_operation
        '
        Me.pan_operation.BackColor = System.Drawing.Color.Transparent
        Me.pan_operation.Controls.Add(Me.Btn_ConvertType)
        Me.pan_operation.Controls.Add(Me.Pic_ConvertState)
        Me.pan_operation.Controls.Add(Me.Btn_MoveDown)
        Me.pan_operation.Controls.Add(Me.Btn_Delete)
        Me.pan_operation.Controls.Add(Me.Btn_MoveUp)
        Me.pan_operation.Controls.Add(Me.Btn_Stop)
        Me.pan_operation.Location = New System.Drawing.Point(512, 25)
        Me.pan_operation.Name = "pan_operation"
        Me.pan_operation.Size = New System.Drawing.Size(230, 100)
        Me.pan_operation.TabIndex = 171
        '
        'Btn_ConvertType
        '
        Me.Btn_ConvertType.BackColor = System.Drawing.Color.DarkRed
        Me.Btn_ConvertType.ButtonBackground = Nothing
        Me.Btn_ConvertType.ButtonBackgroundB = Nothing
        Me.Btn_ConvertType.ButtonIcon = Nothing
        Me.Btn_ConvertType.Caption = "ConvertTypeBtn"
        Me.Btn_ConvertType.LabHint = True
        Me.Btn_ConvertType.Location = New System.Drawing.Point(22, 20)
        Me.Btn_ConvertType.MouDisabled = Nothing
        Me.Btn_ConvertType.MouDisabledB = Nothing
        Me.Btn_ConvertType.MouMouseDown = Nothing
        Me.Btn_ConvertType.MouMouseDownB = Nothing
        Me.Btn_ConvertType.MouMouseOn = Nothing
        Me.Btn_ConvertType.MouMouseOnB = Nothing
        Me.Btn_ConvertType.MouNormal = Nothing
        Me.Btn_ConvertType.MouNormalB = Nothing
        Me.Btn_ConvertType.Name = "Btn_ConvertType"
        Me.Btn_ConvertType.Selected = False
        Me.Btn_ConvertType.SelectedImage = Nothing
        Me.Btn_ConvertType.SetTip = ""
        Me.Btn_ConvertType.ShowCaption = False
        Me.Btn_ConvertType.ShowIcon = False
        Me.Btn_ConvertType.Size = New System.Drawing.Size(79, 56)
        Me.Btn_ConvertType.TabIndex = 147
        Me.Btn_ConvertType.TextMove = True
        '
        'Pic_ConvertState
        '
        Me.Pic_ConvertState.BackColor = System.Drawing.Color.Transparent
        Me.Pic_ConvertState.Location = New System.Drawing.Point(138, 20)
        Me.Pic_ConvertState.Name = "Pic_ConvertState"
        Me.Pic_ConvertState.Size = New System.Drawing.Size(28, 22)
        Me.Pic_ConvertState.TabIndex = 151
        Me.Pic_ConvertState.TabStop = False
        Me.Pic_ConvertState.Visible = False
        '
        'Btn_MoveDown
        '
        Me.Btn_MoveDown.BackColor = System.Drawing.Color.Transparent
        Me.Btn_MoveDown.ButtonBackground = Nothing
        Me.Btn_MoveDown.ButtonBackgroundB = Nothing
        Me.Btn_MoveDown.ButtonIcon = Nothing
        Me.Btn_MoveDown.Caption = "Down"
        Me.Btn_MoveDown.LabHint = True
        Me.Btn_MoveDown.Location = New System.Drawing.Point(171, 39)
        Me.Btn_MoveDown.MouDisabled = Nothing
        Me.Btn_MoveDown.MouDisabledB = Nothing
        Me.Btn_MoveDown.MouMouseDown = Nothing
        Me.Btn_MoveDown.MouMouseDownB = Nothing
        Me.Btn_MoveDown.MouMouseOn = Nothing
        Me.Btn_MoveDown.MouMouseOnB = Nothing
        Me.Btn_MoveDown.MouNormal = Nothing
        Me.Btn_MoveDown.MouNormalB = Nothing
        Me.Btn_MoveDown.Name = "Btn_MoveDown"
        Me.Btn_MoveDown.Selected = False
        Me.Btn_MoveDown.SelectedImage = Nothing
        Me.Btn_MoveDown.SetTip = ""
        Me.Btn_MoveDown.ShowCaption = True
        Me.Btn_MoveDown.ShowIcon = False
        Me.Btn_MoveDown.Size = New System.Drawing.Size(36, 31)
        Me.Btn_MoveDown.TabIndex = 147
        Me.Btn_MoveDown.TextMove = True
        Me.Btn_MoveDown.Visible = False
        '
        'Btn_Delete
        '
        Me.Btn_Delete.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Delete.ButtonBackground = Nothing
        Me.Btn_Delete.ButtonBackgroundB = Nothing
        Me.Btn_Delete.ButtonIcon = Nothing
        Me.Btn_Delete.Caption = "Del"
        Me.Btn_Delete.LabHint = True
        Me.Btn_Delete.Location = New System.Drawing.Point(181, 21)
        Me.Btn_Delete.MouDisabled = Nothing
        Me.Btn_Delete.MouDisabledB = Nothing
        Me.Btn_Delete.MouMouseDown = Nothing
        Me.Btn_Delete.MouMouseDownB = Nothing
        Me.Btn_Delete.MouMouseOn = Nothing
        Me.Btn_Delete.MouMouseOnB = Nothing
        Me.Btn_Delete.MouNormal = Nothing
        Me.Btn_Delete.MouNormalB = Nothing
        Me.Btn_Delete.Name = "Btn_Delete"
        Me.Btn_Delete.Selected = False
        Me.Btn_Delete.SelectedImage = Nothing
        Me.Btn_Delete.SetTip = ""
        Me.Btn_Delete.ShowCaption = True
        Me.Btn_Delete.ShowIcon = False
        Me.Btn_Delete.Size = New System.Drawing.Size(26, 21)
        Me.Btn_Delete.TabIndex = 147
        Me.Btn_Delete.TextMove = True
        Me.Btn_Delete.Visible = False
        '
        'Btn_MoveUp
        '
        Me.Btn_MoveUp.BackColor = System.Drawing.Color.Transparent
        Me.Btn_MoveUp.ButtonBackground = Nothing
        Me.Btn_MoveUp.ButtonBackgroundB = Nothing
        Me.Btn_MoveUp.ButtonIcon = Nothing
        Me.Btn_MoveUp.Caption = "Up"
        Me.Btn_MoveUp.LabHint = True
        Me.Btn_MoveUp.Location = New System.Drawing.Point(123, 48)
        Me.Btn_MoveUp.MouDisabled = Nothing
        Me.Btn_MoveUp.MouDisabledB = Nothing
        Me.Btn_MoveUp.MouMouseDown = Nothing
        Me.Btn_MoveUp.MouMouseDownB = Nothing
        Me.Btn_MoveUp.MouMouseOn = Nothing
        Me.Btn_MoveUp.MouMouseOnB = Nothing
        Me.Btn_MoveUp.MouNormal = Nothing
        Me.Btn_MoveUp.MouNormalB = Nothing
        Me.Btn_MoveUp.Name = "Btn_MoveUp"
        Me.Btn_MoveUp.Selected = False
        Me.Btn_MoveUp.SelectedImage = Nothing
        Me.Btn_MoveUp.SetTip = ""
        Me.Btn_MoveUp.ShowCaption = True
        Me.Btn_MoveUp.ShowIcon = False
        Me.Btn_MoveUp.Size = New System.Drawing.Size(22, 21)
        Me.Btn_MoveUp.TabIndex = 147
        Me.Btn_MoveUp.TextMove = True
        Me.Btn_MoveUp.Visible = False
        '
        'Btn_Stop
        '
        Me.Btn_Stop.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Stop.BtnType = True
        Me.Btn_Stop.ButtonBackground = Nothing
        Me.Btn_Stop.ButtonBackgroundB = Nothing
        Me.Btn_Stop.ButtonIcon = Nothing
        Me.Btn_Stop.Caption = "Stop"
        Me.Btn_Stop.LabHint = True
        Me.Btn_Stop.Location = New System.Drawing.Point(151, 67)
        Me.Btn_Stop.MouDisabled = Nothing
        Me.Btn_Stop.MouDisabledB = Nothing
        Me.Btn_Stop.MouMouseDown = Nothing
        Me.Btn_Stop.MouMouseDownB = Nothing
        Me.Btn_Stop.MouMouseOn = Nothing
        Me.Btn_Stop.MouMouseOnB = Nothing
        Me.Btn_Stop.MouNormal = Nothing
        Me.Btn_Stop.MouNormalB = Nothing
        Me.Btn_Stop.Name = "Btn_Stop"
        Me.Btn_Stop.Selected = False
        Me.Btn_Stop.SelectedImage = Nothing
        Me.Btn_Stop.SetTip = ""
        Me.Btn_Stop.ShowCaption = True
        Me.Btn_Stop.ShowIcon = False
        Me.Btn_Stop.Size = New System.Drawing.Size(31, 29)
        Me.Btn_Stop.TabIndex = 147
        Me.Btn_Stop.TextMove = True
        Me.Btn_Stop.Visible = False
        '
        'TaskViewItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Btn_MediaData)
        Me.Controls.Add(Me.pan_operation)
        Me.Controls.Add(Me.labProgress)
        Me.Controls.Add(Me.LabSubTitle)
        Me.Controls.Add(Me.LabAudioInfo)
        Me.Controls.Add(Me.Pic_SubTitle)
        Me.Controls.Add(Me.Pic_AudioInfo)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.Btn_AudioStream)
        Me.Controls.Add(Me.ProgressBarConvert)
        Me.Controls.Add(Me.LabViewSize)
        Me.Controls.Add(Me.LabFileTime)
        Me.Controls.Add(Me.LabOutName)
        Me.Controls.Add(Me.Pic_ViewSize)
        Me.Controls.Add(Me.Pic_AudioStream)
        Me.Controls.Add(Me.Pic_FileTime)
        Me.Controls.Add(Me.Pic_OutName)
        Me.Controls.Add(Me.Pic_Thumbnail)
        Me.Controls.Add(Me.Txt_OutName)
        Me.Name = "TaskViewItem"
        Me.Size = New System.Drawing.Size(755, 148)
        CType(Me.Pic_SubTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_AudioInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_ViewSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_AudioStream, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_FileTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_OutName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Thumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_operation.ResumeLayout(False)
        CType(Me.Pic_ConvertState, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_MediaData As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_ConvertType As WELVALIX.Controls.ImageButton
    Private WithEvents Pic_ConvertState As System.Windows.Forms.PictureBox
    Private WithEvents Btn_MoveDown As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_Delete As WELVALIX.Controls.ImageButton
    Private WithEvents Btn_MoveUp As WELVALIX.Controls.ImageButton
    Public WithEvents Btn_Stop As WELVALIX.Controls.ImageButton
    Private WithEvents pan_operation As WELVALIX.Controls.DoubleBufferedPanel
    Private WithEvents cmsAudioStreamSelect As System.Windows.Forms.ContextMenuStrip
    Private WithEvents labProgress As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents LabSubTitle As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents LabAudioInfo As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Pic_SubTitle As System.Windows.Forms.PictureBox
    Private WithEvents Pic_AudioInfo As System.Windows.Forms.PictureBox
    Private WithEvents MainImage As System.Windows.Forms.PictureBox
    Private WithEvents Btn_AudioStream As WELVALIX.Controls.ImageButton
    Private WithEvents ProgressBarConvert As WELVALIX.Controls.PlayProgressBar
    Private WithEvents LabViewSize As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents LabFileTime As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents LabOutName As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents Pic_ViewSize As System.Windows.Forms.PictureBox
    Private WithEvents Pic_AudioStream As System.Windows.Forms.PictureBox
    Private WithEvents Pic_FileTime As System.Windows.Forms.PictureBox
    Private WithEvents Pic_OutName As System.Windows.Forms.PictureBox
    Private WithEvents Pic_Thumbnail As System.Windows.Forms.PictureBox
    Private WithEvents Txt_OutName As System.Windows.Forms.TextBox

End Class
