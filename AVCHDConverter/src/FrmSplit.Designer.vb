<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplit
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
        Dim ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType3 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Me.Lab_FileLength = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_FileLengthValue = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_splitByNum1 = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_splitByNum2 = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_splitByNum3 = New WELVALIX.Controls.WELVALIXLabel()
        Me.Rdo_splitByNum = New WELVALIX.Controls.WELVALIXRadioButton()
        Me.Txt_splitByNum = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Lab_splitByTime1 = New WELVALIX.Controls.WELVALIXLabel()
        Me.Lab_splitByTime2 = New WELVALIX.Controls.WELVALIXLabel()
        Me.Rdo_splitByTime = New WELVALIX.Controls.WELVALIXRadioButton()
        Me.Txt_splitByTime = New WELVALIX.Controls.WELVALIXTextBox()
        Me.Timer_Start = New System.Windows.Forms.Timer(Me.components)
        Me.ImgPList = New AVCHDConverter.ImagePreviewList()
        Me.BtnMin = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton()
        Me.LabTitle = New WELVALIX.Controls.WELVALIXLabel()
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lab_FileLength
        '
        Me.Lab_FileLength.Location = New System.Drawing.Point(365, 281)
        Me.Lab_FileLength.Name = "Lab_FileLength"
        Me.Lab_FileLength.Size = New System.Drawing.Size(56, 13)
        Me.Lab_FileLength.TabIndex = 1
        Me.Lab_FileLength.Text = "WelvalixLabel1"
        '
        'Lab_FileLengthValue
        '
        Me.Lab_FileLengthValue.Location = New System.Drawing.Point(234, 268)
        Me.Lab_FileLengthValue.Name = "Lab_FileLengthValue"
        Me.Lab_FileLengthValue.Size = New System.Drawing.Size(56, 13)
        Me.Lab_FileLengthValue.TabIndex = 2
        Me.Lab_FileLengthValue.Text = "WelvalixLabel1"
        '
        'Lab_splitByNum1
        '
        Me.Lab_splitByNum1.Location = New System.Drawing.Point(312, 162)
        Me.Lab_splitByNum1.Name = "Lab_splitByNum1"
        Me.Lab_splitByNum1.Size = New System.Drawing.Size(56, 13)
        Me.Lab_splitByNum1.TabIndex = 3
        Me.Lab_splitByNum1.Text = "WelvalixLabel1"
        '
        'Lab_splitByNum2
        '
        Me.Lab_splitByNum2.Location = New System.Drawing.Point(321, 204)
        Me.Lab_splitByNum2.Name = "Lab_splitByNum2"
        Me.Lab_splitByNum2.Size = New System.Drawing.Size(56, 13)
        Me.Lab_splitByNum2.TabIndex = 4
        Me.Lab_splitByNum2.Text = "WelvalixLabel1"
        '
        'Lab_splitByNum3
        '
        Me.Lab_splitByNum3.Location = New System.Drawing.Point(321, 243)
        Me.Lab_splitByNum3.Name = "Lab_splitByNum3"
        Me.Lab_splitByNum3.Size = New System.Drawing.Size(56, 13)
        Me.Lab_splitByNum3.TabIndex = 5
        Me.Lab_splitByNum3.Text = "WelvalixLabel1"
        '
        'Rdo_splitByNum
        '
        Me.Rdo_splitByNum.AutoSize = True
        Me.Rdo_splitByNum.checkRadioBtn = Nothing
        Me.Rdo_splitByNum.Location = New System.Drawing.Point(461, 174)
        Me.Rdo_splitByNum.Name = "Rdo_splitByNum"
        Me.Rdo_splitByNum.NoBtnDisabled = Nothing
        Me.Rdo_splitByNum.NoBtnMouseDown = Nothing
        Me.Rdo_splitByNum.NoBtnMouseOn = Nothing
        Me.Rdo_splitByNum.NoBtnNormal = Nothing
        Me.Rdo_splitByNum.Size = New System.Drawing.Size(108, 17)
        Me.Rdo_splitByNum.TabIndex = 6
        Me.Rdo_splitByNum.TabStop = True
        Me.Rdo_splitByNum.Text = "WelvalixRadioButton1"
        Me.Rdo_splitByNum.UnCheckRadioBtn = Nothing
        Me.Rdo_splitByNum.UseVisualStyleBackColor = True
        Me.Rdo_splitByNum.YesBtnDisabled = Nothing
        Me.Rdo_splitByNum.YesBtnMouseDown = Nothing
        Me.Rdo_splitByNum.YesBtnMouseOn = Nothing
        Me.Rdo_splitByNum.YesBtnNormal = Nothing
        '
        'Txt_splitByNum
        '
        Me.Txt_splitByNum.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_splitByNum.Location = New System.Drawing.Point(367, 83)
        Me.Txt_splitByNum.Name = "Txt_splitByNum"
        Me.Txt_splitByNum.Size = New System.Drawing.Size(116, 20)
        Me.Txt_splitByNum.TabIndex = 7
        Me.Txt_splitByNum.TextBackGroundColor = System.Drawing.Color.White
        '
        'Lab_splitByTime1
        '
        Me.Lab_splitByTime1.Location = New System.Drawing.Point(513, 243)
        Me.Lab_splitByTime1.Name = "Lab_splitByTime1"
        Me.Lab_splitByTime1.Size = New System.Drawing.Size(56, 13)
        Me.Lab_splitByTime1.TabIndex = 8
        Me.Lab_splitByTime1.Text = "WelvalixLabel1"
        '
        'Lab_splitByTime2
        '
        Me.Lab_splitByTime2.Location = New System.Drawing.Point(502, 281)
        Me.Lab_splitByTime2.Name = "Lab_splitByTime2"
        Me.Lab_splitByTime2.Size = New System.Drawing.Size(56, 13)
        Me.Lab_splitByTime2.TabIndex = 9
        Me.Lab_splitByTime2.Text = "WelvalixLabel1"
        '
        'Rdo_splitByTime
        '
        Me.Rdo_splitByTime.AutoSize = True
        Me.Rdo_splitByTime.checkRadioBtn = Nothing
        Me.Rdo_splitByTime.Location = New System.Drawing.Point(461, 126)
        Me.Rdo_splitByTime.Name = "Rdo_splitByTime"
        Me.Rdo_splitByTime.NoBtnDisabled = Nothing
        Me.Rdo_splitByTime.NoBtnMouseDown = Nothing
        Me.Rdo_splitByTime.NoBtnMouseOn = Nothing
        Me.Rdo_splitByTime.NoBtnNormal = Nothing
        Me.Rdo_splitByTime.Size = New System.Drawing.Size(108, 17)
        Me.Rdo_splitByTime.TabIndex = 10
        Me.Rdo_splitByTime.TabStop = True
        Me.Rdo_splitByTime.Text = "WelvalixRadioButton1"
        Me.Rdo_splitByTime.UnCheckRadioBtn = Nothing
        Me.Rdo_splitByTime.UseVisualStyleBackColor = True
        Me.Rdo_splitByTime.YesBtnDisabled = Nothing
        Me.Rdo_splitByTime.YesBtnMouseDown = Nothing
        Me.Rdo_splitByTime.YesBtnMouseOn = Nothing
        Me.Rdo_splitByTime.YesBtnNormal = Nothing
        '
        'Txt_splitByTime
        '
        Me.Txt_splitByTime.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Txt_splitByTime.Location = New System.Drawing.Point(228, 83)
        Me.Txt_splitByTime.Name = "Txt_splitByTime"
        Me.Txt_splitByTime.Size = New System.Drawing.Size(116, 20)
        Me.Txt_splitByTime.TabIndex = 11
        Me.Txt_splitByTime.TextBackGroundColor = System.Drawing.Color.White
        '
        'Timer_Start
        '
        '
        'ImgPList
        '
        Me.ImgPList.BackColor = System.Drawing.Color.Transparent
        Me.ImgPList.CanDelete = False
        Me.ImgPList.ElementImgSize = New System.Drawing.Size(48, 36)
        Me.ImgPList.ElementSpacing = 2
        Me.ImgPList.Location = New System.Drawing.Point(106, 12)
        Me.ImgPList.Name = "ImgPList"
        Me.ImgPList.PictureBoxBorderColorStr = Nothing
        Me.ImgPList.Size = New System.Drawing.Size(558, 51)
        Me.ImgPList.TabIndex = 12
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
        Me.BtnMin.Location = New System.Drawing.Point(532, 9)
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.NormalImage = Nothing
        Me.BtnMin.Size = New System.Drawing.Size(65, 26)
        Me.BtnMin.TabIndex = 195
        Me.BtnMin.TabStop = False
        Me.BtnMin.UpImage = Nothing
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        ImageType2.DisableImage = Nothing
        ImageType2.DownImage = Nothing
        ImageType2.HoverImage = Nothing
        ImageType2.NormalImage = Nothing
        ImageType2.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = ImageType2
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(603, 9)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 194
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        ImageType3.DisableImage = Nothing
        ImageType3.DownImage = Nothing
        ImageType3.HoverImage = Nothing
        ImageType3.NormalImage = Nothing
        ImageType3.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = ImageType3
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(599, 316)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 228
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'LabTitle
        '
        Me.LabTitle.AutoSize = True
        Me.LabTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabTitle.Location = New System.Drawing.Point(187, 18)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(27, 17)
        Me.LabTitle.TabIndex = 229
        Me.LabTitle.Text = "Title"
        '
        'FrmSplit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 337)
        Me.Controls.Add(Me.LabTitle)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.Btn_Exit)
        Me.Controls.Add(Me.ImgPList)
        Me.Controls.Add(Me.Txt_splitByTime)
        Me.Controls.Add(Me.Rdo_splitByTime)
        Me.Controls.Add(Me.Lab_splitByTime2)
        Me.Controls.Add(Me.Lab_splitByTime1)
        Me.Controls.Add(Me.Txt_splitByNum)
        Me.Controls.Add(Me.Rdo_splitByNum)
        Me.Controls.Add(Me.Lab_splitByNum3)
        Me.Controls.Add(Me.Lab_splitByNum2)
        Me.Controls.Add(Me.Lab_splitByNum1)
        Me.Controls.Add(Me.Lab_FileLengthValue)
        Me.Controls.Add(Me.Lab_FileLength)
        Me.Name = "FrmSplit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmSplit"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Lab_FileLength, 0)
        Me.Controls.SetChildIndex(Me.Lab_FileLengthValue, 0)
        Me.Controls.SetChildIndex(Me.Lab_splitByNum1, 0)
        Me.Controls.SetChildIndex(Me.Lab_splitByNum2, 0)
        Me.Controls.SetChildIndex(Me.Lab_splitByNum3, 0)
        Me.Controls.SetChildIndex(Me.Rdo_splitByNum, 0)
        Me.Controls.SetChildIndex(Me.Txt_splitByNum, 0)
        Me.Controls.SetChildIndex(Me.Lab_splitByTime1, 0)
        Me.Controls.SetChildIndex(Me.Lab_splitByTime2, 0)
        Me.Controls.SetChildIndex(Me.Rdo_splitByTime, 0)
        Me.Controls.SetChildIndex(Me.Txt_splitByTime, 0)
        Me.Controls.SetChildIndex(Me.ImgPList, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.BtnMin, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.LabTitle, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lab_FileLength As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_FileLengthValue As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_splitByNum1 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_splitByNum2 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_splitByNum3 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Rdo_splitByNum As WELVALIX.Controls.WELVALIXRadioButton
    Friend WithEvents Txt_splitByNum As WELVALIX.Controls.WELVALIXTextBox
    Friend WithEvents Lab_splitByTime1 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_splitByTime2 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Rdo_splitByTime As WELVALIX.Controls.WELVALIXRadioButton
    Friend WithEvents Txt_splitByTime As WELVALIX.Controls.WELVALIXTextBox
    Friend WithEvents Timer_Start As System.Windows.Forms.Timer
    Friend WithEvents ImgPList As AVCHDConverter.ImagePreviewList
    Friend WithEvents BtnMin As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Ok As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents LabTitle As WELVALIX.Controls.WELVALIXLabel
End Class
