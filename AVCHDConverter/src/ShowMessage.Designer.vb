<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShowMessage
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType3 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType4 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType5 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType6 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType7 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim ImageType8 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Me.Btn_OK = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Cancel = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Confirm = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_No = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Yes = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Open = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Pic_Error = New System.Windows.Forms.PictureBox()
        Me.Btn_Continue = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Pic_Question = New System.Windows.Forms.PictureBox()
        Me.Pic_Warning = New System.Windows.Forms.PictureBox()
        Me.Txt_FilePath = New System.Windows.Forms.TextBox()
        Me.Lab_Message = New System.Windows.Forms.Label()
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Pan_Buttom = New System.Windows.Forms.Panel()
        Me.Pan_Mid = New System.Windows.Forms.Panel()
        Me.flpMessage = New System.Windows.Forms.FlowLayoutPanel()
        Me.textBoxMessage = New System.Windows.Forms.Label()
        Me.Pic_Info = New System.Windows.Forms.PictureBox()
        Me.Pan_Top = New System.Windows.Forms.Panel()
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel()
        Me.timerOpacity = New System.Windows.Forms.Timer(Me.components)
        Me.Chk_msgNextShow = New WELVALIX.Controls.WELVALIXCheckButton(Me.components)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_OK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Confirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_No, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Yes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Error, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Continue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Question, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_Warning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Buttom.SuspendLayout()
        Me.Pan_Mid.SuspendLayout()
        Me.flpMessage.SuspendLayout()
        CType(Me.Pic_Info, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pan_Top.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic_main
        '
        Me.pic_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic_main.Size = New System.Drawing.Size(624, 439)
        '
        'btn_min
        '
        Me.btn_min.Visible = False
        '
        'btn_close
        '
        Me.btn_close.Visible = False
        '
        'Btn_OK
        '
        ImageType1.DisableImage = Nothing
        ImageType1.DownImage = Nothing
        ImageType1.HoverImage = Nothing
        ImageType1.NormalImage = Nothing
        ImageType1.UpImage = Nothing
        Me.Btn_OK.BackControlImage = ImageType1
        Me.Btn_OK.ButtonState = Nothing
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_OK.DisabledImage = Nothing
        Me.Btn_OK.DownImage = Nothing
        Me.Btn_OK.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_OK.ForeColor = System.Drawing.Color.Black
        Me.Btn_OK.HoverImage = Nothing
        Me.Btn_OK.Location = New System.Drawing.Point(435, 6)
        Me.Btn_OK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.NormalImage = Nothing
        Me.Btn_OK.Size = New System.Drawing.Size(61, 27)
        Me.Btn_OK.TabIndex = 4
        Me.Btn_OK.TabStop = False
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UpImage = Nothing
        '
        'Btn_Cancel
        '
        ImageType2.DisableImage = Nothing
        ImageType2.DownImage = Nothing
        ImageType2.HoverImage = Nothing
        ImageType2.NormalImage = Nothing
        ImageType2.UpImage = Nothing
        Me.Btn_Cancel.BackControlImage = ImageType2
        Me.Btn_Cancel.ButtonState = Nothing
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Cancel.DisabledImage = Nothing
        Me.Btn_Cancel.DownImage = Nothing
        Me.Btn_Cancel.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Cancel.ForeColor = System.Drawing.Color.Black
        Me.Btn_Cancel.HoverImage = Nothing
        Me.Btn_Cancel.Location = New System.Drawing.Point(175, 6)
        Me.Btn_Cancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.NormalImage = Nothing
        Me.Btn_Cancel.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Cancel.TabIndex = 3
        Me.Btn_Cancel.TabStop = False
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UpImage = Nothing
        '
        'Btn_Confirm
        '
        ImageType3.DisableImage = Nothing
        ImageType3.DownImage = Nothing
        ImageType3.HoverImage = Nothing
        ImageType3.NormalImage = Nothing
        ImageType3.UpImage = Nothing
        Me.Btn_Confirm.BackControlImage = ImageType3
        Me.Btn_Confirm.ButtonState = Nothing
        Me.Btn_Confirm.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Confirm.DisabledImage = Nothing
        Me.Btn_Confirm.DownImage = Nothing
        Me.Btn_Confirm.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Confirm.ForeColor = System.Drawing.Color.Black
        Me.Btn_Confirm.HoverImage = Nothing
        Me.Btn_Confirm.Location = New System.Drawing.Point(500, 6)
        Me.Btn_Confirm.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Confirm.Name = "Btn_Confirm"
        Me.Btn_Confirm.NormalImage = Nothing
        Me.Btn_Confirm.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Confirm.TabIndex = 2
        Me.Btn_Confirm.TabStop = False
        Me.Btn_Confirm.Text = "Confirm"
        Me.Btn_Confirm.UpImage = Nothing
        '
        'Btn_No
        '
        ImageType4.DisableImage = Nothing
        ImageType4.DownImage = Nothing
        ImageType4.HoverImage = Nothing
        ImageType4.NormalImage = Nothing
        ImageType4.UpImage = Nothing
        Me.Btn_No.BackControlImage = ImageType4
        Me.Btn_No.ButtonState = Nothing
        Me.Btn_No.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_No.DisabledImage = Nothing
        Me.Btn_No.DownImage = Nothing
        Me.Btn_No.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_No.ForeColor = System.Drawing.Color.Black
        Me.Btn_No.HoverImage = Nothing
        Me.Btn_No.Location = New System.Drawing.Point(370, 6)
        Me.Btn_No.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_No.Name = "Btn_No"
        Me.Btn_No.NormalImage = Nothing
        Me.Btn_No.Size = New System.Drawing.Size(61, 27)
        Me.Btn_No.TabIndex = 1
        Me.Btn_No.TabStop = False
        Me.Btn_No.Text = "No"
        Me.Btn_No.UpImage = Nothing
        '
        'Btn_Yes
        '
        ImageType5.DisableImage = Nothing
        ImageType5.DownImage = Nothing
        ImageType5.HoverImage = Nothing
        ImageType5.NormalImage = Nothing
        ImageType5.UpImage = Nothing
        Me.Btn_Yes.BackControlImage = ImageType5
        Me.Btn_Yes.ButtonState = Nothing
        Me.Btn_Yes.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Yes.DisabledImage = Nothing
        Me.Btn_Yes.DownImage = Nothing
        Me.Btn_Yes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Yes.ForeColor = System.Drawing.Color.Black
        Me.Btn_Yes.HoverImage = Nothing
        Me.Btn_Yes.Location = New System.Drawing.Point(305, 6)
        Me.Btn_Yes.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Yes.Name = "Btn_Yes"
        Me.Btn_Yes.NormalImage = Nothing
        Me.Btn_Yes.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Yes.TabIndex = 0
        Me.Btn_Yes.TabStop = False
        Me.Btn_Yes.Text = "Yes"
        Me.Btn_Yes.UpImage = Nothing
        '
        'Btn_Open
        '
        ImageType6.DisableImage = Nothing
        ImageType6.DownImage = Nothing
        ImageType6.HoverImage = Nothing
        ImageType6.NormalImage = Nothing
        ImageType6.UpImage = Nothing
        Me.Btn_Open.BackControlImage = ImageType6
        Me.Btn_Open.ButtonState = Nothing
        Me.Btn_Open.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Open.DisabledImage = Nothing
        Me.Btn_Open.DownImage = Nothing
        Me.Btn_Open.HoverImage = Nothing
        Me.Btn_Open.Location = New System.Drawing.Point(299, 69)
        Me.Btn_Open.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Open.Name = "Btn_Open"
        Me.Btn_Open.NormalImage = Nothing
        Me.Btn_Open.Size = New System.Drawing.Size(28, 19)
        Me.Btn_Open.TabIndex = 44
        Me.Btn_Open.TabStop = False
        Me.Btn_Open.UpImage = Nothing
        '
        'Pic_Error
        '
        Me.Pic_Error.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Error.Location = New System.Drawing.Point(236, 96)
        Me.Pic_Error.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pic_Error.Name = "Pic_Error"
        Me.Pic_Error.Size = New System.Drawing.Size(65, 66)
        Me.Pic_Error.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Error.TabIndex = 54
        Me.Pic_Error.TabStop = False
        '
        'Btn_Continue
        '
        ImageType7.DisableImage = Nothing
        ImageType7.DownImage = Nothing
        ImageType7.HoverImage = Nothing
        ImageType7.NormalImage = Nothing
        ImageType7.UpImage = Nothing
        Me.Btn_Continue.BackControlImage = ImageType7
        Me.Btn_Continue.ButtonState = Nothing
        Me.Btn_Continue.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Continue.DisabledImage = Nothing
        Me.Btn_Continue.DownImage = Nothing
        Me.Btn_Continue.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_Continue.ForeColor = System.Drawing.Color.Black
        Me.Btn_Continue.HoverImage = Nothing
        Me.Btn_Continue.Location = New System.Drawing.Point(240, 6)
        Me.Btn_Continue.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Continue.Name = "Btn_Continue"
        Me.Btn_Continue.NormalImage = Nothing
        Me.Btn_Continue.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Continue.TabIndex = 55
        Me.Btn_Continue.TabStop = False
        Me.Btn_Continue.Text = "Continue"
        Me.Btn_Continue.UpImage = Nothing
        '
        'Pic_Question
        '
        Me.Pic_Question.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Question.Location = New System.Drawing.Point(164, 96)
        Me.Pic_Question.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pic_Question.Name = "Pic_Question"
        Me.Pic_Question.Size = New System.Drawing.Size(68, 68)
        Me.Pic_Question.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Question.TabIndex = 53
        Me.Pic_Question.TabStop = False
        '
        'Pic_Warning
        '
        Me.Pic_Warning.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Warning.Location = New System.Drawing.Point(14, 69)
        Me.Pic_Warning.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pic_Warning.Name = "Pic_Warning"
        Me.Pic_Warning.Size = New System.Drawing.Size(65, 66)
        Me.Pic_Warning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Warning.TabIndex = 47
        Me.Pic_Warning.TabStop = False
        '
        'Txt_FilePath
        '
        Me.Txt_FilePath.BackColor = System.Drawing.Color.White
        Me.Txt_FilePath.Location = New System.Drawing.Point(85, 69)
        Me.Txt_FilePath.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Txt_FilePath.Name = "Txt_FilePath"
        Me.Txt_FilePath.Size = New System.Drawing.Size(202, 20)
        Me.Txt_FilePath.TabIndex = 51
        '
        'Lab_Message
        '
        Me.Lab_Message.AutoSize = True
        Me.Lab_Message.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Message.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab_Message.Location = New System.Drawing.Point(116, 39)
        Me.Lab_Message.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Lab_Message.Name = "Lab_Message"
        Me.Lab_Message.Size = New System.Drawing.Size(42, 14)
        Me.Lab_Message.TabIndex = 50
        Me.Lab_Message.Text = "sssss"
        Me.Lab_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Exit
        '
        ImageType8.DisableImage = Nothing
        ImageType8.DownImage = Nothing
        ImageType8.HoverImage = Nothing
        ImageType8.NormalImage = Nothing
        ImageType8.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = ImageType8
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(561, 5)
        Me.Btn_Exit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Exit.TabIndex = 43
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'Pan_Buttom
        '
        Me.Pan_Buttom.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Buttom.Controls.Add(Me.Chk_msgNextShow)
        Me.Pan_Buttom.Controls.Add(Me.Btn_Continue)
        Me.Pan_Buttom.Controls.Add(Me.Btn_OK)
        Me.Pan_Buttom.Controls.Add(Me.Btn_Cancel)
        Me.Pan_Buttom.Controls.Add(Me.Btn_Confirm)
        Me.Pan_Buttom.Controls.Add(Me.Btn_No)
        Me.Pan_Buttom.Controls.Add(Me.Btn_Yes)
        Me.Pan_Buttom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pan_Buttom.Location = New System.Drawing.Point(0, 394)
        Me.Pan_Buttom.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pan_Buttom.Name = "Pan_Buttom"
        Me.Pan_Buttom.Size = New System.Drawing.Size(624, 45)
        Me.Pan_Buttom.TabIndex = 56
        '
        'Pan_Mid
        '
        Me.Pan_Mid.AutoScroll = True
        Me.Pan_Mid.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Mid.Controls.Add(Me.flpMessage)
        Me.Pan_Mid.Controls.Add(Me.Btn_Open)
        Me.Pan_Mid.Controls.Add(Me.Pic_Error)
        Me.Pan_Mid.Controls.Add(Me.Pic_Question)
        Me.Pan_Mid.Controls.Add(Me.Txt_FilePath)
        Me.Pan_Mid.Controls.Add(Me.Lab_Message)
        Me.Pan_Mid.Controls.Add(Me.Pic_Info)
        Me.Pan_Mid.Controls.Add(Me.Pic_Warning)
        Me.Pan_Mid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pan_Mid.Location = New System.Drawing.Point(0, 35)
        Me.Pan_Mid.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pan_Mid.Name = "Pan_Mid"
        Me.Pan_Mid.Size = New System.Drawing.Size(624, 404)
        Me.Pan_Mid.TabIndex = 57
        '
        'flpMessage
        '
        Me.flpMessage.Controls.Add(Me.textBoxMessage)
        Me.flpMessage.Location = New System.Drawing.Point(306, 151)
        Me.flpMessage.Name = "flpMessage"
        Me.flpMessage.Size = New System.Drawing.Size(200, 100)
        Me.flpMessage.TabIndex = 55
        Me.flpMessage.Visible = False
        '
        'textBoxMessage
        '
        Me.textBoxMessage.AutoSize = True
        Me.textBoxMessage.BackColor = System.Drawing.Color.Transparent
        Me.textBoxMessage.Font = New System.Drawing.Font("SimSun", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.textBoxMessage.Location = New System.Drawing.Point(3, 0)
        Me.textBoxMessage.Name = "textBoxMessage"
        Me.textBoxMessage.Size = New System.Drawing.Size(105, 14)
        Me.textBoxMessage.TabIndex = 50
        Me.textBoxMessage.Text = "textBoxMessage"
        Me.textBoxMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Pic_Info
        '
        Me.Pic_Info.BackColor = System.Drawing.Color.Transparent
        Me.Pic_Info.Location = New System.Drawing.Point(85, 96)
        Me.Pic_Info.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pic_Info.Name = "Pic_Info"
        Me.Pic_Info.Size = New System.Drawing.Size(65, 66)
        Me.Pic_Info.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Pic_Info.TabIndex = 48
        Me.Pic_Info.TabStop = False
        '
        'Pan_Top
        '
        Me.Pan_Top.BackColor = System.Drawing.Color.Transparent
        Me.Pan_Top.Controls.Add(Me.Lab_Title)
        Me.Pan_Top.Controls.Add(Me.Btn_Exit)
        Me.Pan_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Pan_Top.Location = New System.Drawing.Point(0, 0)
        Me.Pan_Top.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Pan_Top.Name = "Pan_Top"
        Me.Pan_Top.Size = New System.Drawing.Size(624, 35)
        Me.Pan_Top.TabIndex = 55
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(96, 9)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 222
        Me.Lab_Title.Text = "Title"
        '
        'timerOpacity
        '
        Me.timerOpacity.Interval = 1
        '
        'Chk_msgNextShow
        '
        Me.Chk_msgNextShow.AutoSize = True
        Me.Chk_msgNextShow.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Chk_msgNextShow.Location = New System.Drawing.Point(14, 6)
        Me.Chk_msgNextShow.Name = "Chk_msgNextShow"
        Me.Chk_msgNextShow.NoBtnDisabled = Nothing
        Me.Chk_msgNextShow.NoBtnMouseDown = Nothing
        Me.Chk_msgNextShow.NoBtnMouseOn = Nothing
        Me.Chk_msgNextShow.NoBtnNormal = Nothing
        Me.Chk_msgNextShow.Size = New System.Drawing.Size(108, 17)
        Me.Chk_msgNextShow.TabIndex = 56
        Me.Chk_msgNextShow.Text = "WelvalixCheckButton1"
        Me.Chk_msgNextShow.UseVisualStyleBackColor = True
        Me.Chk_msgNextShow.Visible = False
        Me.Chk_msgNextShow.YesBtnDisabled = Nothing
        Me.Chk_msgNextShow.YesBtnMouseDown = Nothing
        Me.Chk_msgNextShow.YesBtnMouseOn = Nothing
        Me.Chk_msgNextShow.YesBtnNormal = Nothing
        '
        'ShowMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 439)
        Me.Controls.Add(Me.Pan_Buttom)
        Me.Controls.Add(Me.Pan_Mid)
        Me.Controls.Add(Me.Pan_Top)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ShowMessage"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ShowMessage"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Pan_Top, 0)
        Me.Controls.SetChildIndex(Me.Pan_Mid, 0)
        Me.Controls.SetChildIndex(Me.Pan_Buttom, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_OK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Confirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_No, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Yes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Error, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Continue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Question, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_Warning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Buttom.ResumeLayout(False)
        Me.Pan_Buttom.PerformLayout()
        Me.Pan_Mid.ResumeLayout(False)
        Me.Pan_Mid.PerformLayout()
        Me.flpMessage.ResumeLayout(False)
        Me.flpMessage.PerformLayout()
        CType(Me.Pic_Info, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_Top.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Btn_OK As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_Cancel As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_Confirm As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_No As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_Yes As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_Open As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Pic_Error As System.Windows.Forms.PictureBox
    Private WithEvents Btn_Continue As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Pic_Question As System.Windows.Forms.PictureBox
    Private WithEvents Pic_Warning As System.Windows.Forms.PictureBox
    Private WithEvents Txt_FilePath As System.Windows.Forms.TextBox
    Private WithEvents Lab_Message As System.Windows.Forms.Label
    Private WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Pan_Buttom As System.Windows.Forms.Panel
    Private WithEvents Pan_Mid As System.Windows.Forms.Panel
    Private WithEvents Pic_Info As System.Windows.Forms.PictureBox
    Private WithEvents Pan_Top As System.Windows.Forms.Panel
    Private WithEvents timerOpacity As System.Windows.Forms.Timer
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents flpMessage As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents textBoxMessage As System.Windows.Forms.Label
    Friend WithEvents Chk_msgNextShow As WELVALIX.Controls.WELVALIXCheckButton
End Class
