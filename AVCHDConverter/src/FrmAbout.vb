' About dialog that applies the current skin, moves its labels and exit button onto the main
' picture box, and fills version, product and link texts from AppInfo.ReleaseInfo. The constructor
' sets the version line and the Load handler fills the rest; clicking either link opens its URL in
' Internet Explorer.
Imports WELVALIX.SkinsManager

Public Class FrmAbout
    Sub New()
        MyBase.New()
        InitializeComponent()
        SkinOption.ApplySkin(Me)
        ' Must follow InitializeComponent, which creates these controls; making them children of
        ' pic_main draws them on top of the picture.
        Me.SetControlParent()
        Me.LabVersion.Text = "  Version " & AppInfo.ReleaseInfo.Version & " Build " & AppInfo.ReleaseInfo.CreateTime
    End Sub

    Private Sub SetControlParent()
        labProduct.Parent = Me.pic_main
        LabVersion.Parent = Me.pic_main
        LabBuildDate.Parent = Me.pic_main
        LabHomePage.Parent = Me.pic_main
        LinkLab_HomePage.Parent = Me.pic_main
        LabSupport.Parent = Me.pic_main
        LinkLab_Support.Parent = Me.pic_main
        labCopyRight.Parent = Me.pic_main
        labDevelop.Parent = Me.pic_main
        LabTitle.Parent = Me.pic_main
        Btn_Exit.Parent = Me.pic_main
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Exit.Click
        Me.Close()
    End Sub

    Private Sub LinkLab_HomePage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLab_HomePage.LinkClicked
        ' Starts Iexplore.exe by name with the URL as its argument, not the system's default
        ' browser.
        System.Diagnostics.Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.ProductPage)
    End Sub

    Private Sub LinkLab_Support_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLab_Support.LinkClicked
        System.Diagnostics.Process.Start("Iexplore.exe", AppInfo.ReleaseInfo.SupportURL)
    End Sub


    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Product and company names are joined with a single space.
        Me.labProduct.Text = AppInfo.ReleaseInfo.CompanyName + " " + AppInfo.ReleaseInfo.ProductName
        Me.LinkLab_Support.Text = AppInfo.ReleaseInfo.SupportURL
        Me.LinkLab_HomePage.Text = AppInfo.ReleaseInfo._productPage
    End Sub
End Class
