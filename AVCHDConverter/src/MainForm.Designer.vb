Imports AVCHDConverter.VideoConverter
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports AVCHDConverter.Config
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports AVCHDConverter.My.Resources
Imports System.IO
Imports AVCHDConverter.LangRes
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Widget"
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer_Start = New System.Windows.Forms.Timer(Me.components)
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.helpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.supportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.homepageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.updateProductToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.aboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.editToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.addFIlesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.trimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.editToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.optionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.registToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_OutPath = New WELVALIX.Controls.WELVALIXLabel()
        Me.SelectPathDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenVideoDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel_Play = New System.Windows.Forms.Panel()
        Me.txt_OutputFilePath = New WELVALIX.Controls.WELVALIXLabel()
        Me.EditConMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.deleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClipMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem_3d = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.prepertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Lab_ConverterTo = New WELVALIX.Controls.WELVALIXLabel()
        Me.lab_time = New WELVALIX.Controls.WELVALIXLabel()
        Me.Pic_GettingStart = New System.Windows.Forms.PictureBox()
        Me.MainImage = New System.Windows.Forms.PictureBox()
        Me.Lab_FileName = New WELVALIX.Controls.WELVALIXLabel()
        Me.Panel_mergeFilesCheck = New System.Windows.Forms.Panel()
        Me.Chk_MergeFiles = New WELVALIX.Controls.WELVALIXCheckButton(Me.components)
        Me.Btn_StopConvert = New WELVALIX.Controls.ImageButton()
        Me.btn_download = New WELVALIX.Controls.ImageButton()
        Me.btn_3dEdit = New WELVALIX.Controls.ImageButton()
        Me.Btn_Split = New WELVALIX.Controls.ImageButton()
        Me.Chk_ApplyToAll = New WELVALIX.Controls.WELVALIXCheckButton(Me.components)
        Me.play_Bar = New WELVALIX.Controls.PlayProgressBar()
        Me.Btn_AddFile = New WELVALIX.Controls.ImageButton()
        Me.Btn_Trim = New WELVALIX.Controls.ImageButton()
        Me.BtnMin = New WELVALIX.Controls.ImageButton()
        Me.Btn_Edit = New WELVALIX.Controls.ImageButton()
        Me.Btn_Exit = New WELVALIX.Controls.ImageButton()
        Me.Btn_Stop = New WELVALIX.Controls.ImageButton()
        Me.Btn_OpenOutPath = New WELVALIX.Controls.ImageButton()
        Me.Btn_StartConverter = New WELVALIX.Controls.ImageButton()
        Me.Btn_Option = New WELVALIX.Controls.ImageButton()
        Me.Btn_Reg = New WELVALIX.Controls.ImageButton()
        Me.Btn_Play = New WELVALIX.Controls.ImageButton()
        Me.Btn_OpenPic = New WELVALIX.Controls.ImageButton()
        Me.Btn_BuyNow = New WELVALIX.Controls.ImageButton()
        Me.Btn_Capture = New WELVALIX.Controls.ImageButton()
        Me.Btn_Browse = New WELVALIX.Controls.ImageButton()
        Me.Btn_Help = New WELVALIX.Controls.ImageButton()
        Me.Btn_ConverterType = New WELVALIX.Controls.ImageButton()
        Me.Btn_Up = New WELVALIX.Controls.ImageButton()
        Me.Btn_Next = New WELVALIX.Controls.ImageButton()
        Me.TaskView = New AVCHDConverter.TaskView()
        Me.contextMenuStrip1.SuspendLayout()
        Me.EditConMenu.SuspendLayout()
        CType(Me.Pic_GettingStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_mergeFilesCheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer_Start
        '
        Me.Timer_Start.Enabled = True
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.helpToolStripMenuItem, Me.editToolStripMenuItem, Me.optionToolStripMenuItem, Me.toolStripSeparator1, Me.toolStripMenuItem8, Me.registToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.ShowImageMargin = False
        Me.contextMenuStrip1.Size = New System.Drawing.Size(98, 120)
        '
        'helpToolStripMenuItem
        '
        Me.helpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.helpToolStripMenuItem1, Me.supportToolStripMenuItem1, Me.toolStripSeparator3, Me.homepageToolStripMenuItem, Me.updateProductToolStripMenuItem1, Me.aboutToolStripMenuItem1})
        Me.helpToolStripMenuItem.Name = "helpToolStripMenuItem"
        Me.helpToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.helpToolStripMenuItem.Text = "Help"
        '
        'helpToolStripMenuItem1
        '
        Me.helpToolStripMenuItem1.Name = "helpToolStripMenuItem1"
        Me.helpToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.helpToolStripMenuItem1.Text = "Help"
        '
        'supportToolStripMenuItem1
        '
        Me.supportToolStripMenuItem1.Name = "supportToolStripMenuItem1"
        Me.supportToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.supportToolStripMenuItem1.Text = "Support"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(154, 6)
        '
        'homepageToolStripMenuItem
        '
        Me.homepageToolStripMenuItem.Name = "homepageToolStripMenuItem"
        Me.homepageToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.homepageToolStripMenuItem.Text = "Homepage"
        '
        'updateProductToolStripMenuItem1
        '
        Me.updateProductToolStripMenuItem1.Name = "updateProductToolStripMenuItem1"
        Me.updateProductToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.updateProductToolStripMenuItem1.Text = "Update Product"
        '
        'aboutToolStripMenuItem1
        '
        Me.aboutToolStripMenuItem1.Name = "aboutToolStripMenuItem1"
        Me.aboutToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
        Me.aboutToolStripMenuItem1.Text = "About"
        '
        'editToolStripMenuItem
        '
        Me.editToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.addFIlesToolStripMenuItem, Me.trimToolStripMenuItem, Me.splitToolStripMenuItem, Me.editToolStripMenuItem1})
        Me.editToolStripMenuItem.Name = "editToolStripMenuItem"
        Me.editToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.editToolStripMenuItem.Text = "Edit"
        '
        'addFIlesToolStripMenuItem
        '
        Me.addFIlesToolStripMenuItem.Name = "addFIlesToolStripMenuItem"
        Me.addFIlesToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.addFIlesToolStripMenuItem.Text = "Add Files "
        '
        'trimToolStripMenuItem
        '
        Me.trimToolStripMenuItem.Enabled = False
        Me.trimToolStripMenuItem.Name = "trimToolStripMenuItem"
        Me.trimToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.trimToolStripMenuItem.Text = "Trim"
        '
        'splitToolStripMenuItem
        '
        Me.splitToolStripMenuItem.Enabled = False
        Me.splitToolStripMenuItem.Name = "splitToolStripMenuItem"
        Me.splitToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.splitToolStripMenuItem.Text = "Split"
        Me.splitToolStripMenuItem.Visible = False
        '
        'editToolStripMenuItem1
        '
        Me.editToolStripMenuItem1.Enabled = False
        Me.editToolStripMenuItem1.Name = "editToolStripMenuItem1"
        Me.editToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.editToolStripMenuItem1.Text = "Edit"
        '
        'optionToolStripMenuItem
        '
        Me.optionToolStripMenuItem.Name = "optionToolStripMenuItem"
        Me.optionToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.optionToolStripMenuItem.Text = "Option"
        Me.optionToolStripMenuItem.Visible = False
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(94, 6)
        '
        'toolStripMenuItem8
        '
        Me.toolStripMenuItem8.Name = "toolStripMenuItem8"
        Me.toolStripMenuItem8.Size = New System.Drawing.Size(97, 22)
        Me.toolStripMenuItem8.Text = "Purchase"
        '
        'registToolStripMenuItem
        '
        Me.registToolStripMenuItem.Name = "registToolStripMenuItem"
        Me.registToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.registToolStripMenuItem.Text = "Register"
        '
        'Lab_Title
        '
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(12, 8)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(144, 13)
        Me.Lab_Title.TabIndex = 133
        Me.Lab_Title.Text = "Sample Media Tool"
        Me.Lab_Title.Visible = False
        '
        'Lab_OutPath
        '
        Me.Lab_OutPath.AutoSize = True
        Me.Lab_OutPath.BackColor = System.Drawing.Color.Transparent
        Me.Lab_OutPath.Location = New System.Drawing.Point(12, 455)
        Me.Lab_OutPath.Name = "Lab_OutPath"
        Me.Lab_OutPath.Size = New System.Drawing.Size(77, 17)
        Me.Lab_OutPath.TabIndex = 134
        Me.Lab_OutPath.Text = "Output Folder:"
        Me.Lab_OutPath.Visible = False
        '
        'OpenVideoDialog
        '
        Me.OpenVideoDialog.FileName = "openFileDialog1"
        Me.OpenVideoDialog.Multiselect = True
        '
        'Panel_Play
        '
        Me.Panel_Play.Location = New System.Drawing.Point(603, 143)
        Me.Panel_Play.Name = "Panel_Play"
        Me.Panel_Play.Size = New System.Drawing.Size(100, 73)
        Me.Panel_Play.TabIndex = 154
        '
        'txt_OutputFilePath
        '
        Me.txt_OutputFilePath.BackColor = System.Drawing.Color.Transparent
        Me.txt_OutputFilePath.Location = New System.Drawing.Point(67, 455)
        Me.txt_OutputFilePath.Name = "txt_OutputFilePath"
        Me.txt_OutputFilePath.Size = New System.Drawing.Size(89, 14)
        Me.txt_OutputFilePath.TabIndex = 156
        Me.txt_OutputFilePath.Text = "OutPahtTextLab"
        '
        'EditConMenu
        '
        Me.EditConMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.deleteToolStripMenuItem, Me.deleteAllToolStripMenuItem, Me.toolStripMenuItem2, Me.ClipMenuItem, Me.EditMenuItem_3d, Me.EditMenuItem, Me.SplitMenuItem, Me.toolStripSeparator2, Me.prepertiesToolStripMenuItem})
        Me.EditConMenu.Name = "EditConMenu"
        Me.EditConMenu.Size = New System.Drawing.Size(128, 170)
        '
        'deleteToolStripMenuItem
        '
        Me.deleteToolStripMenuItem.Name = "deleteToolStripMenuItem"
        Me.deleteToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.deleteToolStripMenuItem.Text = "Delete"
        '
        'deleteAllToolStripMenuItem
        '
        Me.deleteAllToolStripMenuItem.Name = "deleteAllToolStripMenuItem"
        Me.deleteAllToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.deleteAllToolStripMenuItem.Text = "Delete all"
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(124, 6)
        '
        'ClipMenuItem
        '
        Me.ClipMenuItem.Enabled = False
        Me.ClipMenuItem.Name = "ClipMenuItem"
        Me.ClipMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ClipMenuItem.Text = "Trim"
        '
        'EditMenuItem_3d
        '
        Me.EditMenuItem_3d.Enabled = False
        Me.EditMenuItem_3d.Name = "EditMenuItem_3d"
        Me.EditMenuItem_3d.Size = New System.Drawing.Size(127, 22)
        Me.EditMenuItem_3d.Text = "3D"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Enabled = False
        Me.EditMenuItem.Name = "EditMenuItem"
        Me.EditMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.EditMenuItem.Text = "Edit"
        '
        'SplitMenuItem
        '
        Me.SplitMenuItem.Enabled = False
        Me.SplitMenuItem.Name = "SplitMenuItem"
        Me.SplitMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.SplitMenuItem.Text = "Split"
        Me.SplitMenuItem.Visible = False
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(124, 6)
        Me.toolStripSeparator2.Visible = False
        '
        'prepertiesToolStripMenuItem
        '
        Me.prepertiesToolStripMenuItem.Name = "prepertiesToolStripMenuItem"
        Me.prepertiesToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.prepertiesToolStripMenuItem.Text = "Properties"
        Me.prepertiesToolStripMenuItem.Visible = False
        '
        'Lab_ConverterTo
        '
        Me.Lab_ConverterTo.BackColor = System.Drawing.Color.Transparent
        Me.Lab_ConverterTo.Location = New System.Drawing.Point(12, 415)
        Me.Lab_ConverterTo.Name = "Lab_ConverterTo"
        Me.Lab_ConverterTo.Size = New System.Drawing.Size(91, 13)
        Me.Lab_ConverterTo.TabIndex = 159
        Me.Lab_ConverterTo.Text = "Profile:"
        '
        'lab_time
        '
        Me.lab_time.Location = New System.Drawing.Point(566, 234)
        Me.lab_time.Name = "lab_time"
        Me.lab_time.Size = New System.Drawing.Size(85, 13)
        Me.lab_time.TabIndex = 159
        Me.lab_time.Text = "00:00:00/00:00:00"
        '
        'Pic_GettingStart
        '
        Me.Pic_GettingStart.BackColor = System.Drawing.Color.Transparent
        Me.Pic_GettingStart.Location = New System.Drawing.Point(119, 3)
        Me.Pic_GettingStart.Name = "Pic_GettingStart"
        Me.Pic_GettingStart.Size = New System.Drawing.Size(108, 28)
        Me.Pic_GettingStart.TabIndex = 157
        Me.Pic_GettingStart.TabStop = False
        '
        'MainImage
        '
        Me.MainImage.BackColor = System.Drawing.Color.Transparent
        Me.MainImage.Location = New System.Drawing.Point(233, 4)
        Me.MainImage.Name = "MainImage"
        Me.MainImage.Size = New System.Drawing.Size(121, 30)
        Me.MainImage.TabIndex = 0
        Me.MainImage.TabStop = False
        '
        'Lab_FileName
        '
        Me.Lab_FileName.BackColor = System.Drawing.Color.Transparent
        Me.Lab_FileName.Location = New System.Drawing.Point(503, 116)
        Me.Lab_FileName.Name = "Lab_FileName"
        Me.Lab_FileName.Size = New System.Drawing.Size(116, 13)
        Me.Lab_FileName.TabIndex = 163
        Me.Lab_FileName.Text = "PlayingFileNameLab"
        '
        'Panel_mergeFilesCheck
        '
        Me.Panel_mergeFilesCheck.Controls.Add(Me.Chk_MergeFiles)
        Me.Panel_mergeFilesCheck.Location = New System.Drawing.Point(12, 347)
        Me.Panel_mergeFilesCheck.Name = "Panel_mergeFilesCheck"
        Me.Panel_mergeFilesCheck.Size = New System.Drawing.Size(307, 47)
        Me.Panel_mergeFilesCheck.TabIndex = 164
        '
        'Chk_MergeFiles
        '
        Me.Chk_MergeFiles.AutoSize = True
        Me.Chk_MergeFiles.BackColor = System.Drawing.Color.Transparent
        Me.Chk_MergeFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chk_MergeFiles.Location = New System.Drawing.Point(15, 17)
        Me.Chk_MergeFiles.Name = "Chk_MergeFiles"
        Me.Chk_MergeFiles.NoBtnDisabled = Nothing
        Me.Chk_MergeFiles.NoBtnMouseDown = Nothing
        Me.Chk_MergeFiles.NoBtnMouseOn = Nothing
        Me.Chk_MergeFiles.NoBtnNormal = Nothing
        Me.Chk_MergeFiles.Size = New System.Drawing.Size(176, 17)
        Me.Chk_MergeFiles.TabIndex = 160
        Me.Chk_MergeFiles.Text = "Merge all video files into one file"
        Me.Chk_MergeFiles.UseVisualStyleBackColor = False
        Me.Chk_MergeFiles.YesBtnDisabled = Nothing
        Me.Chk_MergeFiles.YesBtnMouseDown = Nothing
        Me.Chk_MergeFiles.YesBtnMouseOn = Nothing
        Me.Chk_MergeFiles.YesBtnNormal = Nothing
        '
        'Btn_StopConvert
        '
        Me.Btn_StopConvert.BackColor = System.Drawing.Color.Transparent
        Me.Btn_StopConvert.ButtonBackground = Nothing
        Me.Btn_StopConvert.ButtonBackgroundB = Nothing
        Me.Btn_StopConvert.ButtonIcon = Nothing
        Me.Btn_StopConvert.Caption = "Stop All"
        Me.Btn_StopConvert.LabHint = True
        Me.Btn_StopConvert.Location = New System.Drawing.Point(482, 347)
        Me.Btn_StopConvert.MouDisabled = Nothing
        Me.Btn_StopConvert.MouDisabledB = Nothing
        Me.Btn_StopConvert.MouMouseDown = Nothing
        Me.Btn_StopConvert.MouMouseDownB = Nothing
        Me.Btn_StopConvert.MouMouseOn = Nothing
        Me.Btn_StopConvert.MouMouseOnB = Nothing
        Me.Btn_StopConvert.MouNormal = Nothing
        Me.Btn_StopConvert.MouNormalB = Nothing
        Me.Btn_StopConvert.Name = "Btn_StopConvert"
        Me.Btn_StopConvert.Selected = False
        Me.Btn_StopConvert.SelectedImage = Nothing
        Me.Btn_StopConvert.SetTip = ""
        Me.Btn_StopConvert.ShowCaption = False
        Me.Btn_StopConvert.ShowIcon = False
        Me.Btn_StopConvert.Size = New System.Drawing.Size(77, 23)
        Me.Btn_StopConvert.TabIndex = 129
        Me.Btn_StopConvert.TextMove = True
        Me.Btn_StopConvert.Visible = False
        '
        'btn_download
        '
        Me.btn_download.BackColor = System.Drawing.Color.Transparent
        Me.btn_download.ButtonBackground = Nothing
        Me.btn_download.ButtonBackgroundB = Nothing
        Me.btn_download.ButtonIcon = Nothing
        Me.btn_download.Caption = "Download"
        Me.btn_download.LabHint = True
        Me.btn_download.Location = New System.Drawing.Point(380, 40)
        Me.btn_download.MouDisabled = Nothing
        Me.btn_download.MouDisabledB = Nothing
        Me.btn_download.MouMouseDown = Nothing
        Me.btn_download.MouMouseDownB = Nothing
        Me.btn_download.MouMouseOn = Nothing
        Me.btn_download.MouMouseOnB = Nothing
        Me.btn_download.MouNormal = Nothing
        Me.btn_download.MouNormalB = Nothing
        Me.btn_download.Name = "btn_download"
        Me.btn_download.Selected = False
        Me.btn_download.SelectedImage = Nothing
        Me.btn_download.SetTip = ""
        Me.btn_download.ShowCaption = True
        Me.btn_download.ShowIcon = False
        Me.btn_download.Size = New System.Drawing.Size(65, 38)
        Me.btn_download.TabIndex = 166
        Me.btn_download.TextMove = True
        '
        'btn_3dEdit
        '
        Me.btn_3dEdit.BackColor = System.Drawing.Color.Transparent
        Me.btn_3dEdit.ButtonBackground = Nothing
        Me.btn_3dEdit.ButtonBackgroundB = Nothing
        Me.btn_3dEdit.ButtonIcon = Nothing
        Me.btn_3dEdit.Caption = "3D"
        Me.btn_3dEdit.LabHint = True
        Me.btn_3dEdit.Location = New System.Drawing.Point(316, 40)
        Me.btn_3dEdit.MouDisabled = Nothing
        Me.btn_3dEdit.MouDisabledB = Nothing
        Me.btn_3dEdit.MouMouseDown = Nothing
        Me.btn_3dEdit.MouMouseDownB = Nothing
        Me.btn_3dEdit.MouMouseOn = Nothing
        Me.btn_3dEdit.MouMouseOnB = Nothing
        Me.btn_3dEdit.MouNormal = Nothing
        Me.btn_3dEdit.MouNormalB = Nothing
        Me.btn_3dEdit.Name = "btn_3dEdit"
        Me.btn_3dEdit.Selected = False
        Me.btn_3dEdit.SelectedImage = Nothing
        Me.btn_3dEdit.SetTip = ""
        Me.btn_3dEdit.ShowCaption = True
        Me.btn_3dEdit.ShowIcon = False
        Me.btn_3dEdit.Size = New System.Drawing.Size(58, 38)
        Me.btn_3dEdit.TabIndex = 165
        Me.btn_3dEdit.TextMove = True
        '
        'Btn_Split
        '
        Me.Btn_Split.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Split.ButtonBackground = Nothing
        Me.Btn_Split.ButtonBackgroundB = Nothing
        Me.Btn_Split.ButtonIcon = Nothing
        Me.Btn_Split.Caption = "SplitBtn"
        Me.Btn_Split.LabHint = True
        Me.Btn_Split.Location = New System.Drawing.Point(158, 40)
        Me.Btn_Split.MouDisabled = Nothing
        Me.Btn_Split.MouDisabledB = Nothing
        Me.Btn_Split.MouMouseDown = Nothing
        Me.Btn_Split.MouMouseDownB = Nothing
        Me.Btn_Split.MouMouseOn = Nothing
        Me.Btn_Split.MouMouseOnB = Nothing
        Me.Btn_Split.MouNormal = Nothing
        Me.Btn_Split.MouNormalB = Nothing
        Me.Btn_Split.Name = "Btn_Split"
        Me.Btn_Split.Selected = False
        Me.Btn_Split.SelectedImage = Nothing
        Me.Btn_Split.SetTip = ""
        Me.Btn_Split.ShowCaption = True
        Me.Btn_Split.ShowIcon = False
        Me.Btn_Split.Size = New System.Drawing.Size(69, 38)
        Me.Btn_Split.TabIndex = 162
        Me.Btn_Split.TextMove = True
        '
        'Chk_ApplyToAll
        '
        Me.Chk_ApplyToAll.AutoSize = True
        Me.Chk_ApplyToAll.BackColor = System.Drawing.Color.Transparent
        Me.Chk_ApplyToAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chk_ApplyToAll.Location = New System.Drawing.Point(352, 413)
        Me.Chk_ApplyToAll.Name = "Chk_ApplyToAll"
        Me.Chk_ApplyToAll.NoBtnDisabled = Nothing
        Me.Chk_ApplyToAll.NoBtnMouseDown = Nothing
        Me.Chk_ApplyToAll.NoBtnMouseOn = Nothing
        Me.Chk_ApplyToAll.NoBtnNormal = Nothing
        Me.Chk_ApplyToAll.Size = New System.Drawing.Size(76, 17)
        Me.Chk_ApplyToAll.TabIndex = 161
        Me.Chk_ApplyToAll.Text = "Apply to all"
        Me.Chk_ApplyToAll.UseVisualStyleBackColor = False
        Me.Chk_ApplyToAll.YesBtnDisabled = Nothing
        Me.Chk_ApplyToAll.YesBtnMouseDown = Nothing
        Me.Chk_ApplyToAll.YesBtnMouseOn = Nothing
        Me.Chk_ApplyToAll.YesBtnNormal = Nothing
        '
        'play_Bar
        '
        Me.play_Bar.AlwayChangeValue = False
        Me.play_Bar.AlwayShowProgressBtn = False
        Me.play_Bar.BackColor = System.Drawing.Color.Transparent
        Me.play_Bar.CanChangeProgressByMouse = True
        Me.play_Bar.ElementOffset_X = 6
        Me.play_Bar.ForeColor = System.Drawing.Color.Yellow
        Me.play_Bar.ForeImage = Nothing
        Me.play_Bar.Location = New System.Drawing.Point(603, 232)
        Me.play_Bar.MaxValue = CType(100, Long)
        Me.play_Bar.Name = "play_Bar"
        Me.play_Bar.ProgressBackImage = Nothing
        Me.play_Bar.ProgressHeight = 9
        Me.play_Bar.ProgressWidth = 88
        Me.play_Bar.Size = New System.Drawing.Size(100, 13)
        Me.play_Bar.TabIndex = 155
        Me.play_Bar.Value = CType(0, Long)
        Me.play_Bar.ValueBtnColor = System.Drawing.Color.Red
        Me.play_Bar.ValueBtnImage = Nothing
        Me.play_Bar.ValueBtnRectangle = New System.Drawing.Rectangle(1, 0, 13, 13)
        Me.play_Bar.ValueImageBtnDefault = Nothing
        Me.play_Bar.ValueImageBtnDisabled = Nothing
        Me.play_Bar.ValueImageBtnDown = Nothing
        Me.play_Bar.ValueImageBtnOn = Nothing
        '
        'Btn_AddFile
        '
        Me.Btn_AddFile.BackColor = System.Drawing.Color.Transparent
        Me.Btn_AddFile.ButtonBackground = Nothing
        Me.Btn_AddFile.ButtonBackgroundB = Nothing
        Me.Btn_AddFile.ButtonIcon = Nothing
        Me.Btn_AddFile.Caption = "AddFileBtn"
        Me.Btn_AddFile.LabHint = True
        Me.Btn_AddFile.Location = New System.Drawing.Point(12, 40)
        Me.Btn_AddFile.MouDisabled = Nothing
        Me.Btn_AddFile.MouDisabledB = Nothing
        Me.Btn_AddFile.MouMouseDown = Nothing
        Me.Btn_AddFile.MouMouseDownB = Nothing
        Me.Btn_AddFile.MouMouseOn = Nothing
        Me.Btn_AddFile.MouMouseOnB = Nothing
        Me.Btn_AddFile.MouNormal = Nothing
        Me.Btn_AddFile.MouNormalB = Nothing
        Me.Btn_AddFile.Name = "Btn_AddFile"
        Me.Btn_AddFile.Selected = False
        Me.Btn_AddFile.SelectedImage = Nothing
        Me.Btn_AddFile.SetTip = ""
        Me.Btn_AddFile.ShowCaption = True
        Me.Btn_AddFile.ShowIcon = False
        Me.Btn_AddFile.Size = New System.Drawing.Size(86, 38)
        Me.Btn_AddFile.TabIndex = 130
        Me.Btn_AddFile.TextMove = True
        '
        'Btn_Trim
        '
        Me.Btn_Trim.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Trim.ButtonBackground = Nothing
        Me.Btn_Trim.ButtonBackgroundB = Nothing
        Me.Btn_Trim.ButtonIcon = Nothing
        Me.Btn_Trim.Caption = "TrimBtn"
        Me.Btn_Trim.LabHint = True
        Me.Btn_Trim.Location = New System.Drawing.Point(104, 40)
        Me.Btn_Trim.MouDisabled = Nothing
        Me.Btn_Trim.MouDisabledB = Nothing
        Me.Btn_Trim.MouMouseDown = Nothing
        Me.Btn_Trim.MouMouseDownB = Nothing
        Me.Btn_Trim.MouMouseOn = Nothing
        Me.Btn_Trim.MouMouseOnB = Nothing
        Me.Btn_Trim.MouNormal = Nothing
        Me.Btn_Trim.MouNormalB = Nothing
        Me.Btn_Trim.Name = "Btn_Trim"
        Me.Btn_Trim.Selected = False
        Me.Btn_Trim.SelectedImage = Nothing
        Me.Btn_Trim.SetTip = ""
        Me.Btn_Trim.ShowCaption = True
        Me.Btn_Trim.ShowIcon = False
        Me.Btn_Trim.Size = New System.Drawing.Size(52, 38)
        Me.Btn_Trim.TabIndex = 131
        Me.Btn_Trim.TextMove = True
        '
        'BtnMin
        '
        Me.BtnMin.BackColor = System.Drawing.Color.Transparent
        Me.BtnMin.ButtonBackground = Nothing
        Me.BtnMin.ButtonBackgroundB = Nothing
        Me.BtnMin.ButtonIcon = Nothing
        Me.BtnMin.Caption = "MinBtn"
        Me.BtnMin.LabHint = True
        Me.BtnMin.Location = New System.Drawing.Point(670, 12)
        Me.BtnMin.MouDisabled = Nothing
        Me.BtnMin.MouDisabledB = Nothing
        Me.BtnMin.MouMouseDown = Nothing
        Me.BtnMin.MouMouseDownB = Nothing
        Me.BtnMin.MouMouseOn = Nothing
        Me.BtnMin.MouMouseOnB = Nothing
        Me.BtnMin.MouNormal = Nothing
        Me.BtnMin.MouNormalB = Nothing
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.Selected = False
        Me.BtnMin.SelectedImage = Nothing
        Me.BtnMin.SetTip = ""
        Me.BtnMin.ShowCaption = True
        Me.BtnMin.ShowIcon = False
        Me.BtnMin.Size = New System.Drawing.Size(50, 23)
        Me.BtnMin.TabIndex = 128
        Me.BtnMin.TextMove = True
        '
        'Btn_Edit
        '
        Me.Btn_Edit.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Edit.ButtonBackground = Nothing
        Me.Btn_Edit.ButtonBackgroundB = Nothing
        Me.Btn_Edit.ButtonIcon = Nothing
        Me.Btn_Edit.Caption = "EditBtn"
        Me.Btn_Edit.LabHint = True
        Me.Btn_Edit.Location = New System.Drawing.Point(233, 40)
        Me.Btn_Edit.MouDisabled = Nothing
        Me.Btn_Edit.MouDisabledB = Nothing
        Me.Btn_Edit.MouMouseDown = Nothing
        Me.Btn_Edit.MouMouseDownB = Nothing
        Me.Btn_Edit.MouMouseOn = Nothing
        Me.Btn_Edit.MouMouseOnB = Nothing
        Me.Btn_Edit.MouNormal = Nothing
        Me.Btn_Edit.MouNormalB = Nothing
        Me.Btn_Edit.Name = "Btn_Edit"
        Me.Btn_Edit.Selected = False
        Me.Btn_Edit.SelectedImage = Nothing
        Me.Btn_Edit.SetTip = ""
        Me.Btn_Edit.ShowCaption = True
        Me.Btn_Edit.ShowIcon = False
        Me.Btn_Edit.Size = New System.Drawing.Size(86, 38)
        Me.Btn_Edit.TabIndex = 132
        Me.Btn_Edit.TextMove = True
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Exit.ButtonBackground = Nothing
        Me.Btn_Exit.ButtonBackgroundB = Nothing
        Me.Btn_Exit.ButtonIcon = Nothing
        Me.Btn_Exit.Caption = "ExitBtn"
        Me.Btn_Exit.LabHint = True
        Me.Btn_Exit.Location = New System.Drawing.Point(726, 12)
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
        Me.Btn_Exit.TabIndex = 127
        Me.Btn_Exit.TextMove = True
        '
        'Btn_Stop
        '
        Me.Btn_Stop.ButtonBackground = Nothing
        Me.Btn_Stop.ButtonBackgroundB = Nothing
        Me.Btn_Stop.ButtonIcon = Nothing
        Me.Btn_Stop.Caption = "StopBtn"
        Me.Btn_Stop.LabHint = True
        Me.Btn_Stop.Location = New System.Drawing.Point(746, 270)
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
        Me.Btn_Stop.Size = New System.Drawing.Size(39, 28)
        Me.Btn_Stop.TabIndex = 140
        Me.Btn_Stop.TextMove = True
        '
        'Btn_OpenOutPath
        '
        Me.Btn_OpenOutPath.BackColor = System.Drawing.Color.Transparent
        Me.Btn_OpenOutPath.ButtonBackground = Nothing
        Me.Btn_OpenOutPath.ButtonBackgroundB = Nothing
        Me.Btn_OpenOutPath.ButtonIcon = Nothing
        Me.Btn_OpenOutPath.Caption = "Open"
        Me.Btn_OpenOutPath.LabHint = True
        Me.Btn_OpenOutPath.Location = New System.Drawing.Point(250, 443)
        Me.Btn_OpenOutPath.MouDisabled = Nothing
        Me.Btn_OpenOutPath.MouDisabledB = Nothing
        Me.Btn_OpenOutPath.MouMouseDown = Nothing
        Me.Btn_OpenOutPath.MouMouseDownB = Nothing
        Me.Btn_OpenOutPath.MouMouseOn = Nothing
        Me.Btn_OpenOutPath.MouMouseOnB = Nothing
        Me.Btn_OpenOutPath.MouNormal = Nothing
        Me.Btn_OpenOutPath.MouNormalB = Nothing
        Me.Btn_OpenOutPath.Name = "Btn_OpenOutPath"
        Me.Btn_OpenOutPath.Selected = False
        Me.Btn_OpenOutPath.SelectedImage = Nothing
        Me.Btn_OpenOutPath.SetTip = ""
        Me.Btn_OpenOutPath.ShowCaption = True
        Me.Btn_OpenOutPath.ShowIcon = False
        Me.Btn_OpenOutPath.Size = New System.Drawing.Size(86, 29)
        Me.Btn_OpenOutPath.TabIndex = 137
        Me.Btn_OpenOutPath.TextMove = True
        '
        'Btn_StartConverter
        '
        Me.Btn_StartConverter.BackColor = System.Drawing.Color.Transparent
        Me.Btn_StartConverter.ButtonBackground = Nothing
        Me.Btn_StartConverter.ButtonBackgroundB = Nothing
        Me.Btn_StartConverter.ButtonIcon = Nothing
        Me.Btn_StartConverter.Caption = "StartConverterBtn"
        Me.Btn_StartConverter.LabHint = True
        Me.Btn_StartConverter.Location = New System.Drawing.Point(595, 325)
        Me.Btn_StartConverter.MouDisabled = Nothing
        Me.Btn_StartConverter.MouDisabledB = Nothing
        Me.Btn_StartConverter.MouMouseDown = Nothing
        Me.Btn_StartConverter.MouMouseDownB = Nothing
        Me.Btn_StartConverter.MouMouseOn = Nothing
        Me.Btn_StartConverter.MouMouseOnB = Nothing
        Me.Btn_StartConverter.MouNormal = Nothing
        Me.Btn_StartConverter.MouNormalB = Nothing
        Me.Btn_StartConverter.Name = "Btn_StartConverter"
        Me.Btn_StartConverter.Selected = False
        Me.Btn_StartConverter.SelectedImage = Nothing
        Me.Btn_StartConverter.SetTip = ""
        Me.Btn_StartConverter.ShowCaption = True
        Me.Btn_StartConverter.ShowIcon = False
        Me.Btn_StartConverter.Size = New System.Drawing.Size(150, 79)
        Me.Btn_StartConverter.TabIndex = 138
        Me.Btn_StartConverter.TextMove = True
        '
        'Btn_Option
        '
        Me.Btn_Option.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Option.ButtonBackground = Nothing
        Me.Btn_Option.ButtonBackgroundB = Nothing
        Me.Btn_Option.ButtonIcon = Nothing
        Me.Btn_Option.Caption = "Settings"
        Me.Btn_Option.LabHint = True
        Me.Btn_Option.Location = New System.Drawing.Point(262, 406)
        Me.Btn_Option.MouDisabled = Nothing
        Me.Btn_Option.MouDisabledB = Nothing
        Me.Btn_Option.MouMouseDown = Nothing
        Me.Btn_Option.MouMouseDownB = Nothing
        Me.Btn_Option.MouMouseOn = Nothing
        Me.Btn_Option.MouMouseOnB = Nothing
        Me.Btn_Option.MouNormal = Nothing
        Me.Btn_Option.MouNormalB = Nothing
        Me.Btn_Option.Name = "Btn_Option"
        Me.Btn_Option.Selected = False
        Me.Btn_Option.SelectedImage = Nothing
        Me.Btn_Option.SetTip = ""
        Me.Btn_Option.ShowCaption = True
        Me.Btn_Option.ShowIcon = False
        Me.Btn_Option.Size = New System.Drawing.Size(74, 31)
        Me.Btn_Option.TabIndex = 144
        Me.Btn_Option.TextMove = True
        '
        'Btn_Reg
        '
        Me.Btn_Reg.ButtonBackground = Nothing
        Me.Btn_Reg.ButtonBackgroundB = Nothing
        Me.Btn_Reg.ButtonIcon = Nothing
        Me.Btn_Reg.Caption = "Regist_Btn"
        Me.Btn_Reg.LabHint = True
        Me.Btn_Reg.Location = New System.Drawing.Point(519, 40)
        Me.Btn_Reg.MouDisabled = Nothing
        Me.Btn_Reg.MouDisabledB = Nothing
        Me.Btn_Reg.MouMouseDown = Nothing
        Me.Btn_Reg.MouMouseDownB = Nothing
        Me.Btn_Reg.MouMouseOn = Nothing
        Me.Btn_Reg.MouMouseOnB = Nothing
        Me.Btn_Reg.MouNormal = Nothing
        Me.Btn_Reg.MouNormalB = Nothing
        Me.Btn_Reg.Name = "Btn_Reg"
        Me.Btn_Reg.Selected = False
        Me.Btn_Reg.SelectedImage = Nothing
        Me.Btn_Reg.SetTip = ""
        Me.Btn_Reg.ShowCaption = True
        Me.Btn_Reg.ShowIcon = False
        Me.Btn_Reg.Size = New System.Drawing.Size(86, 38)
        Me.Btn_Reg.TabIndex = 146
        Me.Btn_Reg.TextMove = True
        '
        'Btn_Play
        '
        Me.Btn_Play.BtnType = True
        Me.Btn_Play.ButtonBackground = Nothing
        Me.Btn_Play.ButtonBackgroundB = Nothing
        Me.Btn_Play.ButtonIcon = Nothing
        Me.Btn_Play.Caption = "PlayBtn"
        Me.Btn_Play.LabHint = True
        Me.Btn_Play.Location = New System.Drawing.Point(647, 269)
        Me.Btn_Play.MouDisabled = Nothing
        Me.Btn_Play.MouDisabledB = Nothing
        Me.Btn_Play.MouMouseDown = Nothing
        Me.Btn_Play.MouMouseDownB = Nothing
        Me.Btn_Play.MouMouseOn = Nothing
        Me.Btn_Play.MouMouseOnB = Nothing
        Me.Btn_Play.MouNormal = Nothing
        Me.Btn_Play.MouNormalB = Nothing
        Me.Btn_Play.Name = "Btn_Play"
        Me.Btn_Play.Selected = False
        Me.Btn_Play.SelectedImage = Nothing
        Me.Btn_Play.SetTip = ""
        Me.Btn_Play.ShowCaption = True
        Me.Btn_Play.ShowIcon = False
        Me.Btn_Play.Size = New System.Drawing.Size(38, 29)
        Me.Btn_Play.TabIndex = 139
        Me.Btn_Play.TextMove = True
        '
        'Btn_OpenPic
        '
        Me.Btn_OpenPic.ButtonBackground = Nothing
        Me.Btn_OpenPic.ButtonBackgroundB = Nothing
        Me.Btn_OpenPic.ButtonIcon = Nothing
        Me.Btn_OpenPic.Caption = "OpenPicBtn"
        Me.Btn_OpenPic.LabHint = True
        Me.Btn_OpenPic.Location = New System.Drawing.Point(538, 260)
        Me.Btn_OpenPic.MouDisabled = Nothing
        Me.Btn_OpenPic.MouDisabledB = Nothing
        Me.Btn_OpenPic.MouMouseDown = Nothing
        Me.Btn_OpenPic.MouMouseDownB = Nothing
        Me.Btn_OpenPic.MouMouseOn = Nothing
        Me.Btn_OpenPic.MouMouseOnB = Nothing
        Me.Btn_OpenPic.MouNormal = Nothing
        Me.Btn_OpenPic.MouNormalB = Nothing
        Me.Btn_OpenPic.Name = "Btn_OpenPic"
        Me.Btn_OpenPic.Selected = False
        Me.Btn_OpenPic.SelectedImage = Nothing
        Me.Btn_OpenPic.SetTip = ""
        Me.Btn_OpenPic.ShowCaption = True
        Me.Btn_OpenPic.ShowIcon = False
        Me.Btn_OpenPic.Size = New System.Drawing.Size(43, 29)
        Me.Btn_OpenPic.TabIndex = 142
        Me.Btn_OpenPic.TextMove = True
        '
        'Btn_BuyNow
        '
        Me.Btn_BuyNow.ButtonBackground = Nothing
        Me.Btn_BuyNow.ButtonBackgroundB = Nothing
        Me.Btn_BuyNow.ButtonIcon = Nothing
        Me.Btn_BuyNow.Caption = "Purchase_Btn"
        Me.Btn_BuyNow.LabHint = True
        Me.Btn_BuyNow.Location = New System.Drawing.Point(619, 40)
        Me.Btn_BuyNow.MouDisabled = Nothing
        Me.Btn_BuyNow.MouDisabledB = Nothing
        Me.Btn_BuyNow.MouMouseDown = Nothing
        Me.Btn_BuyNow.MouMouseDownB = Nothing
        Me.Btn_BuyNow.MouMouseOn = Nothing
        Me.Btn_BuyNow.MouMouseOnB = Nothing
        Me.Btn_BuyNow.MouNormal = Nothing
        Me.Btn_BuyNow.MouNormalB = Nothing
        Me.Btn_BuyNow.Name = "Btn_BuyNow"
        Me.Btn_BuyNow.Selected = False
        Me.Btn_BuyNow.SelectedImage = Nothing
        Me.Btn_BuyNow.SetTip = ""
        Me.Btn_BuyNow.ShowCaption = True
        Me.Btn_BuyNow.ShowIcon = False
        Me.Btn_BuyNow.Size = New System.Drawing.Size(86, 38)
        Me.Btn_BuyNow.TabIndex = 145
        Me.Btn_BuyNow.TextMove = True
        '
        'Btn_Capture
        '
        Me.Btn_Capture.ButtonBackground = Nothing
        Me.Btn_Capture.ButtonBackgroundB = Nothing
        Me.Btn_Capture.ButtonIcon = Nothing
        Me.Btn_Capture.Caption = "CaptureBtn"
        Me.Btn_Capture.LabHint = True
        Me.Btn_Capture.Location = New System.Drawing.Point(497, 260)
        Me.Btn_Capture.MouDisabled = Nothing
        Me.Btn_Capture.MouDisabledB = Nothing
        Me.Btn_Capture.MouMouseDown = Nothing
        Me.Btn_Capture.MouMouseDownB = Nothing
        Me.Btn_Capture.MouMouseOn = Nothing
        Me.Btn_Capture.MouMouseOnB = Nothing
        Me.Btn_Capture.MouNormal = Nothing
        Me.Btn_Capture.MouNormalB = Nothing
        Me.Btn_Capture.Name = "Btn_Capture"
        Me.Btn_Capture.Selected = False
        Me.Btn_Capture.SelectedImage = Nothing
        Me.Btn_Capture.SetTip = ""
        Me.Btn_Capture.ShowCaption = True
        Me.Btn_Capture.ShowIcon = False
        Me.Btn_Capture.Size = New System.Drawing.Size(36, 29)
        Me.Btn_Capture.TabIndex = 141
        Me.Btn_Capture.TextMove = True
        '
        'Btn_Browse
        '
        Me.Btn_Browse.ButtonBackground = Nothing
        Me.Btn_Browse.ButtonBackgroundB = Nothing
        Me.Btn_Browse.ButtonIcon = Nothing
        Me.Btn_Browse.Caption = "SelPahtBtn"
        Me.Btn_Browse.LabHint = True
        Me.Btn_Browse.Location = New System.Drawing.Point(162, 443)
        Me.Btn_Browse.MouDisabled = Nothing
        Me.Btn_Browse.MouDisabledB = Nothing
        Me.Btn_Browse.MouMouseDown = Nothing
        Me.Btn_Browse.MouMouseDownB = Nothing
        Me.Btn_Browse.MouMouseOn = Nothing
        Me.Btn_Browse.MouMouseOnB = Nothing
        Me.Btn_Browse.MouNormal = Nothing
        Me.Btn_Browse.MouNormalB = Nothing
        Me.Btn_Browse.Name = "Btn_Browse"
        Me.Btn_Browse.Selected = False
        Me.Btn_Browse.SelectedImage = Nothing
        Me.Btn_Browse.SetTip = ""
        Me.Btn_Browse.ShowCaption = True
        Me.Btn_Browse.ShowIcon = False
        Me.Btn_Browse.Size = New System.Drawing.Size(82, 29)
        Me.Btn_Browse.TabIndex = 136
        Me.Btn_Browse.TextMove = True
        '
        'Btn_Help
        '
        Me.Btn_Help.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Help.ButtonBackground = Nothing
        Me.Btn_Help.ButtonBackgroundB = Nothing
        Me.Btn_Help.ButtonIcon = Nothing
        Me.Btn_Help.Caption = "Help"
        Me.Btn_Help.LabHint = True
        Me.Btn_Help.Location = New System.Drawing.Point(603, 12)
        Me.Btn_Help.MouDisabled = Nothing
        Me.Btn_Help.MouDisabledB = Nothing
        Me.Btn_Help.MouMouseDown = Nothing
        Me.Btn_Help.MouMouseDownB = Nothing
        Me.Btn_Help.MouMouseOn = Nothing
        Me.Btn_Help.MouMouseOnB = Nothing
        Me.Btn_Help.MouNormal = Nothing
        Me.Btn_Help.MouNormalB = Nothing
        Me.Btn_Help.Name = "Btn_Help"
        Me.Btn_Help.Selected = False
        Me.Btn_Help.SelectedImage = Nothing
        Me.Btn_Help.SetTip = ""
        Me.Btn_Help.ShowCaption = True
        Me.Btn_Help.ShowIcon = False
        Me.Btn_Help.Size = New System.Drawing.Size(63, 23)
        Me.Btn_Help.TabIndex = 129
        Me.Btn_Help.TextMove = True
        '
        'Btn_ConverterType
        '
        Me.Btn_ConverterType.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ConverterType.ButtonBackground = Nothing
        Me.Btn_ConverterType.ButtonBackgroundB = Nothing
        Me.Btn_ConverterType.ButtonIcon = Nothing
        Me.Btn_ConverterType.Caption = "Click here to set the output format"
        Me.Btn_ConverterType.LabHint = True
        Me.Btn_ConverterType.Location = New System.Drawing.Point(137, 413)
        Me.Btn_ConverterType.MouDisabled = Nothing
        Me.Btn_ConverterType.MouDisabledB = Nothing
        Me.Btn_ConverterType.MouMouseDown = Nothing
        Me.Btn_ConverterType.MouMouseDownB = Nothing
        Me.Btn_ConverterType.MouMouseOn = Nothing
        Me.Btn_ConverterType.MouMouseOnB = Nothing
        Me.Btn_ConverterType.MouNormal = Nothing
        Me.Btn_ConverterType.MouNormalB = Nothing
        Me.Btn_ConverterType.Name = "Btn_ConverterType"
        Me.Btn_ConverterType.Selected = False
        Me.Btn_ConverterType.SelectedImage = Nothing
        Me.Btn_ConverterType.SetTip = ""
        Me.Btn_ConverterType.ShowCaption = True
        Me.Btn_ConverterType.ShowIcon = True
        Me.Btn_ConverterType.Size = New System.Drawing.Size(107, 21)
        Me.Btn_ConverterType.TabIndex = 144
        Me.Btn_ConverterType.TextMove = True
        '
        'Btn_Up
        '
        Me.Btn_Up.BtnType = True
        Me.Btn_Up.ButtonBackground = Nothing
        Me.Btn_Up.ButtonBackgroundB = Nothing
        Me.Btn_Up.ButtonIcon = Nothing
        Me.Btn_Up.Caption = "PlayBtn"
        Me.Btn_Up.LabHint = True
        Me.Btn_Up.Location = New System.Drawing.Point(603, 269)
        Me.Btn_Up.MouDisabled = Nothing
        Me.Btn_Up.MouDisabledB = Nothing
        Me.Btn_Up.MouMouseDown = Nothing
        Me.Btn_Up.MouMouseDownB = Nothing
        Me.Btn_Up.MouMouseOn = Nothing
        Me.Btn_Up.MouMouseOnB = Nothing
        Me.Btn_Up.MouNormal = Nothing
        Me.Btn_Up.MouNormalB = Nothing
        Me.Btn_Up.Name = "Btn_Up"
        Me.Btn_Up.Selected = False
        Me.Btn_Up.SelectedImage = Nothing
        Me.Btn_Up.SetTip = ""
        Me.Btn_Up.ShowCaption = True
        Me.Btn_Up.ShowIcon = False
        Me.Btn_Up.Size = New System.Drawing.Size(38, 29)
        Me.Btn_Up.TabIndex = 167
        Me.Btn_Up.TextMove = True
        Me.Btn_Up.Visible = False
        '
        'Btn_Next
        '
        Me.Btn_Next.BtnType = True
        Me.Btn_Next.ButtonBackground = Nothing
        Me.Btn_Next.ButtonBackgroundB = Nothing
        Me.Btn_Next.ButtonIcon = Nothing
        Me.Btn_Next.Caption = "PlayBtn"
        Me.Btn_Next.LabHint = True
        Me.Btn_Next.Location = New System.Drawing.Point(691, 270)
        Me.Btn_Next.MouDisabled = Nothing
        Me.Btn_Next.MouDisabledB = Nothing
        Me.Btn_Next.MouMouseDown = Nothing
        Me.Btn_Next.MouMouseDownB = Nothing
        Me.Btn_Next.MouMouseOn = Nothing
        Me.Btn_Next.MouMouseOnB = Nothing
        Me.Btn_Next.MouNormal = Nothing
        Me.Btn_Next.MouNormalB = Nothing
        Me.Btn_Next.Name = "Btn_Next"
        Me.Btn_Next.Selected = False
        Me.Btn_Next.SelectedImage = Nothing
        Me.Btn_Next.SetTip = ""
        Me.Btn_Next.ShowCaption = True
        Me.Btn_Next.ShowIcon = False
        Me.Btn_Next.Size = New System.Drawing.Size(38, 29)
        Me.Btn_Next.TabIndex = 168
        Me.Btn_Next.TextMove = True
        Me.Btn_Next.Visible = False
        '
        'TaskView
        '
        Me.TaskView.AllowDrop = True
        Me.TaskView.AutoScroll = True
        Me.TaskView.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TaskView.ContextMenuStrip = Me.EditConMenu
        Me.TaskView.ElementColumnSpancing = 7
        Me.TaskView.ElementLineSpacing = 1
        Me.TaskView.isShowMetaBtn = False
        Me.TaskView.ListItemsAudioInfoImage = Nothing
        Me.TaskView.ListItemsAudioStreamBtnImage = Nothing
        Me.TaskView.ListItemsAudioStreamImage = Nothing
        Me.TaskView.ListItemsBackImage = Nothing
        Me.TaskView.ListItemsConvertStateFailedImage = Nothing
        Me.TaskView.ListItemsConvertStateSuccessImage = Nothing
        Me.TaskView.ListItemsConvertTypeMouseDownImage = Nothing
        Me.TaskView.ListItemsConvertTypeMouseOnImage = Nothing
        Me.TaskView.ListItemsDeleteBtnImage = Nothing
        Me.TaskView.ListItemsFileTimeImage = Nothing
        Me.TaskView.ListItemsMediaDataBtnImage = Nothing
        Me.TaskView.ListItemsMoveDownBtnImage = Nothing
        Me.TaskView.ListItemsMoveUpBtnImage = Nothing
        Me.TaskView.ListItemsOperationPanelBackImage = Nothing
        Me.TaskView.ListItemsOutNameImage = Nothing
        Me.TaskView.ListItemsProgressBackImage = Nothing
        Me.TaskView.ListItemsProgressForeImage = Nothing
        Me.TaskView.ListItemsStopBtnImage = Nothing
        Me.TaskView.ListItemsStopBtnImageB = Nothing
        Me.TaskView.ListItemsSubTitleImage = Nothing
        Me.TaskView.ListItemsViewSizeImage = Nothing
        Me.TaskView.Location = New System.Drawing.Point(9, 81)
        Me.TaskView.Margin = New System.Windows.Forms.Padding(0)
        Me.TaskView.Name = "TaskView"
        Me.TaskView.SelectedItem = Nothing
        Me.TaskView.Size = New System.Drawing.Size(297, 231)
        Me.TaskView.TabIndex = 153
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(803, 470)
        Me.Controls.Add(Me.Btn_StopConvert)
        Me.Controls.Add(Me.Btn_Next)
        Me.Controls.Add(Me.Btn_Up)
        Me.Controls.Add(Me.btn_3dEdit)
        Me.Controls.Add(Me.Panel_Play)
        Me.Controls.Add(Me.Btn_Split)
        Me.Controls.Add(Me.Chk_ApplyToAll)
        Me.Controls.Add(Me.btn_download)
        Me.Controls.Add(Me.Lab_ConverterTo)
        Me.Controls.Add(Me.Panel_mergeFilesCheck)
        Me.Controls.Add(Me.lab_time)
        Me.Controls.Add(Me.MainImage)
        Me.Controls.Add(Me.Lab_FileName)
        Me.Controls.Add(Me.play_Bar)
        Me.Controls.Add(Me.Btn_AddFile)
        Me.Controls.Add(Me.Btn_Trim)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.txt_OutputFilePath)
        Me.Controls.Add(Me.Btn_Edit)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.Btn_Stop)
        Me.Controls.Add(Me.Btn_OpenOutPath)
        Me.Controls.Add(Me.Btn_StartConverter)
        Me.Controls.Add(Me.Pic_GettingStart)
        Me.Controls.Add(Me.Btn_Option)
        Me.Controls.Add(Me.Lab_OutPath)
        Me.Controls.Add(Me.Btn_Reg)
        Me.Controls.Add(Me.Btn_Play)
        Me.Controls.Add(Me.Btn_OpenPic)
        Me.Controls.Add(Me.Btn_BuyNow)
        Me.Controls.Add(Me.Btn_Capture)
        Me.Controls.Add(Me.Btn_Browse)
        Me.Controls.Add(Me.Btn_Help)
        Me.Controls.Add(Me.Btn_ConverterType)
        Me.Controls.Add(Me.TaskView)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = My.Resources.Resources.AvchdConverter
        Me.MaximumSize = New System.Drawing.Size(2000, 1000)
        Me.Name = "MainForm"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.EditConMenu.ResumeLayout(False)
        CType(Me.Pic_GettingStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_mergeFilesCheck.ResumeLayout(False)
        Me.Panel_mergeFilesCheck.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
