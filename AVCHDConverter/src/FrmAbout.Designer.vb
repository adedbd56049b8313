<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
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
        Dim WELVALIXImageButton1_ImageType As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton
        Me.LabTitle = New WELVALIX.Controls.WELVALIXLabel
        Me.LinkLab_HomePage = New System.Windows.Forms.LinkLabel
        Me.LinkLab_Support = New System.Windows.Forms.LinkLabel
        Me.LabVersion = New WELVALIX.Controls.WELVALIXLabel
        Me.LabBuildDate = New WELVALIX.Controls.WELVALIXLabel
        Me.LabHomePage = New WELVALIX.Controls.WELVALIXLabel
        Me.LabSupport = New WELVALIX.Controls.WELVALIXLabel
        Me.labCopyRight = New WELVALIX.Controls.WELVALIXLabel
        Me.labDevelop = New WELVALIX.Controls.WELVALIXLabel
        Me.labProduct = New WELVALIX.Controls.WELVALIXLabel
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        WELVALIXImageButton1_ImageType.DisableImage = Nothing
        WELVALIXImageButton1_ImageType.DownImage = Nothing
        WELVALIXImageButton1_ImageType.HoverImage = Nothing
        WELVALIXImageButton1_ImageType.NormalImage = Nothing
        WELVALIXImageButton1_ImageType.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = WELVALIXImageButton1_ImageType
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(518, 9)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 224
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'LabTitle
        '
        Me.LabTitle.AutoSize = True
        Me.LabTitle.BackColor = System.Drawing.Color.Transparent
        Me.LabTitle.Location = New System.Drawing.Point(241, 18)
        Me.LabTitle.Name = "LabTitle"
        Me.LabTitle.Size = New System.Drawing.Size(34, 17)
        Me.LabTitle.TabIndex = 226
        Me.LabTitle.Text = "About"
        '
        'LinkLab_HomePage
        '
        Me.LinkLab_HomePage.AutoSize = True
        Me.LinkLab_HomePage.BackColor = System.Drawing.Color.Transparent
        Me.LinkLab_HomePage.Location = New System.Drawing.Point(181, 152)
        Me.LinkLab_HomePage.Name = "LinkLab_HomePage"
        Me.LinkLab_HomePage.Size = New System.Drawing.Size(246, 13)
        Me.LinkLab_HomePage.TabIndex = 227
        Me.LinkLab_HomePage.TabStop = True
        Me.LinkLab_HomePage.Text = "http://www.vendor-site.example/video-converter.html"
        '
        'LinkLab_Support
        '
        Me.LinkLab_Support.AutoSize = True
        Me.LinkLab_Support.BackColor = System.Drawing.Color.Transparent
        Me.LinkLab_Support.Location = New System.Drawing.Point(181, 115)
        Me.LinkLab_Support.Name = "LinkLab_Support"
        Me.LinkLab_Support.Size = New System.Drawing.Size(182, 13)
        Me.LinkLab_Support.TabIndex = 228
        Me.LinkLab_Support.TabStop = True
        Me.LinkLab_Support.Text = "http://www.vendor-site.example/support" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LabVersion
        '
        Me.LabVersion.AutoSize = True
        Me.LabVersion.BackColor = System.Drawing.Color.Transparent
        Me.LabVersion.Location = New System.Drawing.Point(133, 78)
        Me.LabVersion.Name = "LabVersion"
        Me.LabVersion.Size = New System.Drawing.Size(42, 17)
        Me.LabVersion.TabIndex = 229
        Me.LabVersion.Text = "Version"
        '
        'LabBuildDate
        '
        Me.LabBuildDate.AutoSize = True
        Me.LabBuildDate.BackColor = System.Drawing.Color.Transparent
        Me.LabBuildDate.Location = New System.Drawing.Point(495, 254)
        Me.LabBuildDate.Name = "LabBuildDate"
        Me.LabBuildDate.Size = New System.Drawing.Size(52, 17)
        Me.LabBuildDate.TabIndex = 230
        Me.LabBuildDate.Text = "BuildDate"
        Me.LabBuildDate.Visible = False
        '
        'LabHomePage
        '
        Me.LabHomePage.AutoSize = True
        Me.LabHomePage.BackColor = System.Drawing.Color.Transparent
        Me.LabHomePage.Location = New System.Drawing.Point(141, 152)
        Me.LabHomePage.Name = "LabHomePage"
        Me.LabHomePage.Size = New System.Drawing.Size(34, 17)
        Me.LabHomePage.TabIndex = 231
        Me.LabHomePage.Text = "Home"
        '
        'LabSupport
        '
        Me.LabSupport.AutoSize = True
        Me.LabSupport.BackColor = System.Drawing.Color.Transparent
        Me.LabSupport.Location = New System.Drawing.Point(130, 111)
        Me.LabSupport.Name = "LabSupport"
        Me.LabSupport.Size = New System.Drawing.Size(44, 17)
        Me.LabSupport.TabIndex = 232
        Me.LabSupport.Text = "Support"
        '
        'labCopyRight
        '
        Me.labCopyRight.AutoSize = True
        Me.labCopyRight.BackColor = System.Drawing.Color.Transparent
        Me.labCopyRight.Location = New System.Drawing.Point(145, 225)
        Me.labCopyRight.Name = "labCopyRight"
        Me.labCopyRight.Size = New System.Drawing.Size(257, 17)
        Me.labCopyRight.TabIndex = 233
        Me.labCopyRight.Text = "Copyright© 2012-2016 Drabeto. All Rights Reserved"
        '
        'labDevelop
        '
        Me.labDevelop.AutoSize = True
        Me.labDevelop.BackColor = System.Drawing.Color.Transparent
        Me.labDevelop.Location = New System.Drawing.Point(157, 254)
        Me.labDevelop.Name = "labDevelop"
        Me.labDevelop.Size = New System.Drawing.Size(217, 17)
        Me.labDevelop.TabIndex = 234
        Me.labDevelop.Text = "Developed by Drabeto Software Corporation"
        '
        'labProduct
        '
        Me.labProduct.AutoSize = True
        Me.labProduct.BackColor = System.Drawing.Color.Transparent
        Me.labProduct.Location = New System.Drawing.Point(141, 47)
        Me.labProduct.Name = "labProduct"
        Me.labProduct.Size = New System.Drawing.Size(72, 17)
        Me.labProduct.TabIndex = 235
        Me.labProduct.Text = "Video convert"
        Me.labProduct.Visible = False
        '
        'FrmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(595, 294)
        Me.Controls.Add(Me.labProduct)
        Me.Controls.Add(Me.labDevelop)
        Me.Controls.Add(Me.labCopyRight)
        Me.Controls.Add(Me.LabSupport)
        Me.Controls.Add(Me.LabHomePage)
        Me.Controls.Add(Me.LabBuildDate)
        Me.Controls.Add(Me.LabVersion)
        Me.Controls.Add(Me.LinkLab_Support)
        Me.Controls.Add(Me.LinkLab_HomePage)
        Me.Controls.Add(Me.LabTitle)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.LabTitle, 0)
        Me.Controls.SetChildIndex(Me.LinkLab_HomePage, 0)
        Me.Controls.SetChildIndex(Me.LinkLab_Support, 0)
        Me.Controls.SetChildIndex(Me.LabVersion, 0)
        Me.Controls.SetChildIndex(Me.LabBuildDate, 0)
        Me.Controls.SetChildIndex(Me.LabHomePage, 0)
        Me.Controls.SetChildIndex(Me.LabSupport, 0)
        Me.Controls.SetChildIndex(Me.labCopyRight, 0)
        Me.Controls.SetChildIndex(Me.labDevelop, 0)
        Me.Controls.SetChildIndex(Me.labProduct, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents LabTitle As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LinkLab_HomePage As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLab_Support As System.Windows.Forms.LinkLabel
    Friend WithEvents LabVersion As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabBuildDate As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabHomePage As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents LabSupport As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents labCopyRight As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents labDevelop As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents labProduct As WELVALIX.Controls.WELVALIXLabel
End Class
