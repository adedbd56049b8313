<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomize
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
        Dim DefaultImageType1 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim DefaultImageType2 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim DefaultImageType3 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim DefaultImageType4 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim DefaultImageType5 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim DefaultImageType6 As WELVALIX.Controls.WELVALIXImageButton.ImageType = New WELVALIX.Controls.WELVALIXImageButton.ImageType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCustomize))
        Me.Lab_Title = New WELVALIX.Controls.WELVALIXLabel()
        Me.BtnMin = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Exit = New WELVALIX.Controls.WELVALIXImageButton()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Btn_Ok = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_CheckAll = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_UncheckAll = New WELVALIX.Controls.WELVALIXImageButton()
        Me.Btn_Cancel = New WELVALIX.Controls.WELVALIXImageButton()
        Me.treeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic_main.SuspendLayout()
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_CheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_UncheckAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_min
        '
        Me.btn_min.Visible = False
        '
        'btn_close
        '
        Me.btn_close.Visible = False
        '
        'Lab_Title
        '
        Me.Lab_Title.AutoSize = True
        Me.Lab_Title.BackColor = System.Drawing.Color.Transparent
        Me.Lab_Title.Location = New System.Drawing.Point(148, 18)
        Me.Lab_Title.Name = "Lab_Title"
        Me.Lab_Title.Size = New System.Drawing.Size(27, 17)
        Me.Lab_Title.TabIndex = 224
        Me.Lab_Title.Text = "Title"
        '
        'BtnMin
        '
        Me.BtnMin.BackColor = System.Drawing.Color.Transparent
        DefaultImageType1.DisableImage = Nothing
        DefaultImageType1.DownImage = Nothing
        DefaultImageType1.HoverImage = Nothing
        DefaultImageType1.NormalImage = Nothing
        DefaultImageType1.UpImage = Nothing
        Me.BtnMin.BackControlImage = DefaultImageType1
        Me.BtnMin.ButtonState = Nothing
        Me.BtnMin.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BtnMin.DisabledImage = Nothing
        Me.BtnMin.DownImage = Nothing
        Me.BtnMin.HoverImage = Nothing
        Me.BtnMin.Location = New System.Drawing.Point(283, 9)
        Me.BtnMin.Name = "BtnMin"
        Me.BtnMin.NormalImage = Nothing
        Me.BtnMin.Size = New System.Drawing.Size(65, 26)
        Me.BtnMin.TabIndex = 223
        Me.BtnMin.TabStop = False
        Me.BtnMin.UpImage = Nothing
        '
        'Btn_Exit
        '
        Me.Btn_Exit.BackColor = System.Drawing.Color.Transparent
        DefaultImageType2.DisableImage = Nothing
        DefaultImageType2.DownImage = Nothing
        DefaultImageType2.HoverImage = Nothing
        DefaultImageType2.NormalImage = Nothing
        DefaultImageType2.UpImage = Nothing
        Me.Btn_Exit.BackControlImage = DefaultImageType2
        Me.Btn_Exit.ButtonState = Nothing
        Me.Btn_Exit.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Exit.DisabledImage = Nothing
        Me.Btn_Exit.DownImage = Nothing
        Me.Btn_Exit.HoverImage = Nothing
        Me.Btn_Exit.Location = New System.Drawing.Point(354, 9)
        Me.Btn_Exit.Name = "Btn_Exit"
        Me.Btn_Exit.NormalImage = Nothing
        Me.Btn_Exit.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Exit.TabIndex = 222
        Me.Btn_Exit.TabStop = False
        Me.Btn_Exit.UpImage = Nothing
        '
        'imageList1
        '
        Me.imageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.imageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Btn_Ok
        '
        Me.Btn_Ok.BackColor = System.Drawing.Color.Transparent
        DefaultImageType3.DisableImage = Nothing
        DefaultImageType3.DownImage = Nothing
        DefaultImageType3.HoverImage = Nothing
        DefaultImageType3.NormalImage = Nothing
        DefaultImageType3.UpImage = Nothing
        Me.Btn_Ok.BackControlImage = DefaultImageType3
        Me.Btn_Ok.ButtonState = Nothing
        Me.Btn_Ok.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Ok.DisabledImage = Nothing
        Me.Btn_Ok.DownImage = Nothing
        Me.Btn_Ok.HoverImage = Nothing
        Me.Btn_Ok.Location = New System.Drawing.Point(277, 325)
        Me.Btn_Ok.Name = "Btn_Ok"
        Me.Btn_Ok.NormalImage = Nothing
        Me.Btn_Ok.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Ok.TabIndex = 228
        Me.Btn_Ok.TabStop = False
        Me.Btn_Ok.Text = "Ok"
        Me.Btn_Ok.UpImage = Nothing
        '
        'Btn_CheckAll
        '
        Me.Btn_CheckAll.BackColor = System.Drawing.Color.Transparent
        DefaultImageType4.DisableImage = Nothing
        DefaultImageType4.DownImage = Nothing
        DefaultImageType4.HoverImage = Nothing
        DefaultImageType4.NormalImage = Nothing
        DefaultImageType4.UpImage = Nothing
        Me.Btn_CheckAll.BackControlImage = DefaultImageType4
        Me.Btn_CheckAll.ButtonState = Nothing
        Me.Btn_CheckAll.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_CheckAll.DisabledImage = Nothing
        Me.Btn_CheckAll.DownImage = Nothing
        Me.Btn_CheckAll.HoverImage = Nothing
        Me.Btn_CheckAll.Location = New System.Drawing.Point(15, 325)
        Me.Btn_CheckAll.Name = "Btn_CheckAll"
        Me.Btn_CheckAll.NormalImage = Nothing
        Me.Btn_CheckAll.Size = New System.Drawing.Size(74, 26)
        Me.Btn_CheckAll.TabIndex = 229
        Me.Btn_CheckAll.TabStop = False
        Me.Btn_CheckAll.Text = "CheckAll"
        Me.Btn_CheckAll.UpImage = Nothing
        '
        'Btn_UncheckAll
        '
        Me.Btn_UncheckAll.BackColor = System.Drawing.Color.Transparent
        DefaultImageType5.DisableImage = Nothing
        DefaultImageType5.DownImage = Nothing
        DefaultImageType5.HoverImage = Nothing
        DefaultImageType5.NormalImage = Nothing
        DefaultImageType5.UpImage = Nothing
        Me.Btn_UncheckAll.BackControlImage = DefaultImageType5
        Me.Btn_UncheckAll.ButtonState = Nothing
        Me.Btn_UncheckAll.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_UncheckAll.DisabledImage = Nothing
        Me.Btn_UncheckAll.DownImage = Nothing
        Me.Btn_UncheckAll.HoverImage = Nothing
        Me.Btn_UncheckAll.Location = New System.Drawing.Point(95, 325)
        Me.Btn_UncheckAll.Name = "Btn_UncheckAll"
        Me.Btn_UncheckAll.NormalImage = Nothing
        Me.Btn_UncheckAll.Size = New System.Drawing.Size(74, 26)
        Me.Btn_UncheckAll.TabIndex = 230
        Me.Btn_UncheckAll.TabStop = False
        Me.Btn_UncheckAll.Text = "UncheckAll"
        Me.Btn_UncheckAll.UpImage = Nothing
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.BackColor = System.Drawing.Color.Transparent
        DefaultImageType6.DisableImage = Nothing
        DefaultImageType6.DownImage = Nothing
        DefaultImageType6.HoverImage = Nothing
        DefaultImageType6.NormalImage = Nothing
        DefaultImageType6.UpImage = Nothing
        Me.Btn_Cancel.BackControlImage = DefaultImageType6
        Me.Btn_Cancel.ButtonState = Nothing
        Me.Btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Btn_Cancel.DisabledImage = Nothing
        Me.Btn_Cancel.DownImage = Nothing
        Me.Btn_Cancel.HoverImage = Nothing
        Me.Btn_Cancel.Location = New System.Drawing.Point(187, 325)
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.NormalImage = Nothing
        Me.Btn_Cancel.Size = New System.Drawing.Size(65, 26)
        Me.Btn_Cancel.TabIndex = 231
        Me.Btn_Cancel.TabStop = False
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.UpImage = Nothing
        '
        'treeView1
        '
        Me.treeView1.ImageIndex = 0
        Me.treeView1.ImageList = Me.imageList1
        Me.treeView1.Location = New System.Drawing.Point(12, 65)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.SelectedImageIndex = 0
        Me.treeView1.Size = New System.Drawing.Size(362, 254)
        Me.treeView1.StateImageList = Me.ImageList2
        Me.treeView1.TabIndex = 232
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "UnCheck.png")
        Me.ImageList2.Images.SetKeyName(1, "Check.png")
        '
        'FrmCustomize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 362)
        Me.Controls.Add(Me.treeView1)
        Me.Controls.Add(Me.Btn_Cancel)
        Me.Controls.Add(Me.Btn_UncheckAll)
        Me.Controls.Add(Me.Btn_CheckAll)
        Me.Controls.Add(Me.Btn_Ok)
        Me.Controls.Add(Me.Lab_Title)
        Me.Controls.Add(Me.BtnMin)
        Me.Controls.Add(Me.Btn_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmCustomize"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmCustomize"
        Me.Controls.SetChildIndex(Me.pic_main, 0)
        Me.Controls.SetChildIndex(Me.Btn_Exit, 0)
        Me.Controls.SetChildIndex(Me.BtnMin, 0)
        Me.Controls.SetChildIndex(Me.Lab_Title, 0)
        Me.Controls.SetChildIndex(Me.Btn_Ok, 0)
        Me.Controls.SetChildIndex(Me.Btn_CheckAll, 0)
        Me.Controls.SetChildIndex(Me.Btn_UncheckAll, 0)
        Me.Controls.SetChildIndex(Me.Btn_Cancel, 0)
        Me.Controls.SetChildIndex(Me.treeView1, 0)
        CType(Me.pic_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic_main.ResumeLayout(False)
        CType(Me.BtnMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Ok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_CheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_UncheckAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Btn_Cancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lab_Title As WELVALIX.Controls.WELVALIXLabel
    Friend WithEvents BtnMin As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Exit As WELVALIX.Controls.WELVALIXImageButton
    Public WithEvents imageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Btn_Ok As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_CheckAll As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_UncheckAll As WELVALIX.Controls.WELVALIXImageButton
    Friend WithEvents Btn_Cancel As WELVALIX.Controls.WELVALIXImageButton
    Public WithEvents treeView1 As System.Windows.Forms.TreeView
    Public WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
