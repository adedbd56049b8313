<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Regist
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
        Dim Btn_Exit_BackControlImage2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Btn_BuyNow_BackControlImage2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Btn_FreeTrail_BackControlImage2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Dim Btn_Reg_BackControlImage2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_BuyNow = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_FreeTrail = New WELVALIX.Controls.WELVALIXImageButton
        Me.Btn_Reg = New WELVALIX.Controls.WELVALIXImageButton
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel
        Me.Lab_LicenseName = New WELVALIX.Controls.WELVALIXLabel
        Me.txt_RegCode = New System.Windows.Forms.TextBox
        Me.txt_LicensedMail = New System.Windows.Forms.TextBox
        Me.Lab_LicenseCode = New WELVALIX.Controls.WELVALIXLabel
        Me.LabReg3 = New WELVALIX.Controls.WELVALIXLabel
        Me.LabReg1 = New WELVALIX.Controls.WELVALIXLabel
        Me.LabReg2 = New WELVALIX.Controls.WELVALIXLabel
        Me.LabReg4 = New WELVALIX.Controls.WELVALIXLabel
        Me.LabReg5 = New WELVALIX.Controls.WELVALIXLabel
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_BuyNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_FreeTrail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Reg, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Btn_Exit
        '
        Btn_Exit_BackControlImage2.DisableImage = Nothing
        Btn_Exit_BackControlImage2.DownImage = Nothing
        Btn_Exit_BackControlImage2.HoverImage = Nothing
        Btn_Exit_BackControlImage2.NormalImage = Nothing
        Btn_Exit_BackControlImage2.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = Btn_Exit_BackControlImage2
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(476, 0)
        Me.Btn_Exit.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(61, 27)
        Me.Btn_Exit.TabIndex = 44
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        Me.Btn_Exit.Visible = False
        '
        'Btn_BuyNow
        '
        Me.Btn_BuyNow.BackColor = System.Drawing.Color.Transparent
        Btn_BuyNow_BackControlImage2.DisableImage = Nothing
        Btn_BuyNow_BackControlImage2.DownImage = Nothing
        Btn_BuyNow_BackControlImage2.HoverImage = Nothing
        Btn_BuyNow_BackControlImage2.NormalImage = Nothing
        Btn_BuyNow_BackControlImage2.UpImage = Nothing
        Me.Btn_BuyNow.BackControlImage = Btn_BuyNow_BackControlImage2
        Me.Btn_BuyNow.ButtonState = Nothing
        Me.Btn_BuyNow.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_BuyNow.DisabledImage = Nothing
        Me.Btn_BuyNow.DownImage = Nothing
        Me.Btn_BuyNow.HoverImage = Nothing
        Me.Btn_BuyNow.Location = New System.Drawing.Point(7, 354)
        Me.Btn_BuyNow.Name = "Btn_BuyNow"
        Me.Btn_BuyNow.NormalImage = Nothing
        Me.Btn_BuyNow.Size = New System.Drawing.Size(90, 38)
        Me.Btn_BuyNow.TabIndex = 72
        Me.Btn_BuyNow.TabStop = False
        Me.Btn_BuyNow.UpImage = Nothing
        '
        'Btn_FreeTrail
        '
        Me.Btn_FreeTrail.BackColor = System.Drawing.Color.Transparent
        Btn_FreeTrail_BackControlImage2.DisableImage = Nothing
        Btn_FreeTrail_BackControlImage2.DownImage = Nothing
        Btn_FreeTrail_BackControlImage2.HoverImage = Nothing
        Btn_FreeTrail_BackControlImage2.NormalImage = Nothing
        Btn_FreeTrail_BackControlImage2.UpImage = Nothing
        Me.Btn_FreeTrail.BackControlImage = Btn_FreeTrail_BackControlImage2
        Me.Btn_FreeTrail.ButtonState = Nothing
        Me.Btn_FreeTrail.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_FreeTrail.DisabledImage = Nothing
        Me.Btn_FreeTrail.DownImage = Nothing
        Me.Btn_FreeTrail.HoverImage = Nothing
        Me.Btn_FreeTrail.Location = New System.Drawing.Point(215, 354)
        Me.Btn_FreeTrail.Name = "Btn_FreeTrail"
        Me.Btn_FreeTrail.NormalImage = Nothing
        Me.Btn_FreeTrail.Size = New System.Drawing.Size(90, 38)
        Me.Btn_FreeTrail.TabIndex = 71
        Me.Btn_FreeTrail.TabStop = False
        Me.Btn_FreeTrail.UpImage = Nothing
        '
        'Btn_Reg
        '
        Me.Btn_Reg.BackColor = System.Drawing.Color.Transparent
        Btn_Reg_BackControlImage2.DisableImage = Nothing
        Btn_Reg_BackControlImage2.DownImage = Nothing
        Btn_Reg_BackControlImage2.HoverImage = Nothing
        Btn_Reg_BackControlImage2.NormalImage = Nothing
        Btn_Reg_BackControlImage2.UpImage = Nothing
        Me.Btn_Reg.BackControlImage = Btn_Reg_BackControlImage2
        Me.Btn_Reg.ButtonState = Nothing
        Me.Btn_Reg.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Reg.DisabledImage = Nothing
        Me.Btn_Reg.DownImage = Nothing
        Me.Btn_Reg.HoverImage = Nothing
        Me.Btn_Reg.Location = New System.Drawing.Point(414, 354)
        Me.Btn_Reg.Name = "Btn_Reg"
        Me.Btn_Reg.NormalImage = Nothing
        Me.Btn_Reg.Size = New System.Drawing.Size(90, 38)
        Me.Btn_Reg.TabIndex = 70
        Me.Btn_Reg.TabStop = False
        Me.Btn_Reg.UpImage = Nothing
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(123, 8)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 223
        Me.Lab_Title.Text = "Title"
        '
        'Lab_LicenseName
        '
        Me.Lab_LicenseName.AutoSize = True
        Me.Lab_LicenseName.BackColor = System.Drawing.Color.Transparent
        Me.Lab_LicenseName.Location = New System.Drawing.Point(26, 197)
        Me.Lab_LicenseName.Name = "Lab_LicenseName"
        Me.Lab_LicenseName.Size = New System.Drawing.Size(76, 17)
        Me.Lab_LicenseName.TabIndex = 224
        Me.Lab_LicenseName.Text = "License name:"
        '
        'txt_RegCode
        '
        Me.txt_RegCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_RegCode.ForeColor = System.Drawing.Color.Black
        Me.txt_RegCode.Location = New System.Drawing.Point(126, 230)
        Me.txt_RegCode.Name = "txt_RegCode"
        Me.txt_RegCode.Size = New System.Drawing.Size(284, 20)
        Me.txt_RegCode.TabIndex = 225
        '
        'txt_LicensedMail
        '
        Me.txt_LicensedMail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_LicensedMail.Location = New System.Drawing.Point(126, 195)
        Me.txt_LicensedMail.Name = "txt_LicensedMail"
        Me.txt_LicensedMail.Size = New System.Drawing.Size(284, 20)
        Me.txt_LicensedMail.TabIndex = 226
        '
        'Lab_LicenseCode
        '
        Me.Lab_LicenseCode.AutoSize = True
        Me.Lab_LicenseCode.BackColor = System.Drawing.Color.Transparent
        Me.Lab_LicenseCode.Location = New System.Drawing.Point(26, 230)
        Me.Lab_LicenseCode.Name = "Lab_LicenseCode"
        Me.Lab_LicenseCode.Size = New System.Drawing.Size(72, 17)
        Me.Lab_LicenseCode.TabIndex = 227
        Me.Lab_LicenseCode.Text = "License code:"
        '
        'LabReg3
        '
        Me.LabReg3.AutoSize = True
        Me.LabReg3.BackColor = System.Drawing.Color.Transparent
        Me.LabReg3.Location = New System.Drawing.Point(41, 124)
        Me.LabReg3.Name = "LabReg3"
        Me.LabReg3.Size = New System.Drawing.Size(124, 17)
        Me.LabReg3.TabIndex = 228
        Me.LabReg3.Text = "3. Free upgrade support"
        '
        'LabReg1
        '
        Me.LabReg1.AutoSize = True
        Me.LabReg1.BackColor = System.Drawing.Color.Transparent
        Me.LabReg1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabReg1.ForeColor = System.Drawing.Color.Blue
        Me.LabReg1.Location = New System.Drawing.Point(41, 62)
        Me.LabReg1.Name = "LabReg1"
        Me.LabReg1.Size = New System.Drawing.Size(212, 17)
        Me.LabReg1.TabIndex = 229
        Me.LabReg1.Text = "The benefits of a registered version:"
        '
        'LabReg2
        '
        Me.LabReg2.AutoSize = True
        Me.LabReg2.BackColor = System.Drawing.Color.Transparent
        Me.LabReg2.Location = New System.Drawing.Point(41, 107)
        Me.LabReg2.Name = "LabReg2"
        Me.LabReg2.Size = New System.Drawing.Size(246, 17)
        Me.LabReg2.TabIndex = 230
        Me.LabReg2.Text = "2. No conversion time limitation for output Audio."
        '
        'LabReg4
        '
        Me.LabReg4.AutoSize = True
        Me.LabReg4.BackColor = System.Drawing.Color.Transparent
        Me.LabReg4.Location = New System.Drawing.Point(41, 150)
        Me.LabReg4.Name = "LabReg4"
        Me.LabReg4.Size = New System.Drawing.Size(126, 17)
        Me.LabReg4.TabIndex = 228
        Me.LabReg4.Text = "4. Free technical support"
        '
        'LabReg5
        '
        Me.LabReg5.AutoSize = True
        Me.LabReg5.BackColor = System.Drawing.Color.Transparent
        Me.LabReg5.Location = New System.Drawing.Point(41, 90)
        Me.LabReg5.Name = "LabReg5"
        Me.LabReg5.Size = New System.Drawing.Size(220, 17)
        Me.LabReg5.TabIndex = 231
        Me.LabReg5.Text = "1. No watermark limitation for output video."
        '
        'Regist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 404)
        Me.Controls.Add(Me.LabReg5)
        Me.Controls.Add(Me.LabReg2)
        Me.Controls.Add(Me.LabReg1)
        Me.Controls.Add(Me.LabReg4)
        Me.Controls.Add(Me.LabReg3)
        Me.Controls.Add(Me.Lab_LicenseCode)
        Me.Controls.Add(Me.txt_RegCode)
        Me.Controls.Add(Me.txt_LicensedMail)
        Me.Controls.Add(Me.Lab_LicenseName)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.Btn_BuyNow)
        Me.Controls.Add(Me.Btn_FreeTrail)
        Me.Controls.Add(Me.Btn_Reg)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Regist"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Regist"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.Btn_Reg, 0)
        Me.Controls.SetChildIndex(Me.Btn_FreeTrail, 0)
        Me.Controls.SetChildIndex(Me.Btn_BuyNow, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.Lab_LicenseName, 0)
        Me.Controls.SetChildIndex(Me.txt_LicensedMail, 0)
        Me.Controls.SetChildIndex(Me.txt_RegCode, 0)
        Me.Controls.SetChildIndex(Me.Lab_LicenseCode, 0)
        Me.Controls.SetChildIndex(Me.LabReg3, 0)
        Me.Controls.SetChildIndex(Me.LabReg4, 0)
        Me.Controls.SetChildIndex(Me.LabReg1, 0)
        Me.Controls.SetChildIndex(Me.LabReg2, 0)
        Me.Controls.SetChildIndex(Me.LabReg5, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_BuyNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_FreeTrail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Reg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_BuyNow As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_FreeTrail As WELVALIX.Controls.WELVALIXImageButton
    Private WithEvents Btn_Reg As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents Lab_LicenseName As WELVALIX.Controls.WELVALIXLabel
    Private WithEvents txt_RegCode As System.Windows.Forms.TextBox
    Private WithEvents txt_LicensedMail As System.Windows.Forms.TextBox
    Friend WithEvents Lab_LicenseCode As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabReg3 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabReg1 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabReg2 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabReg4 As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabReg5 As WELVALIX.Controls.WELVALIXLabel
End Class
