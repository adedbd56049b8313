''' <summary>
''' A registration dialog: it checks that an email and a license code were entered, passes the
''' trimmed values to AppInfo.RegistInfo.Regist, then reads
''' AppInfo.SysSetInfo.SysUserSetInfo.IsRegist to decide the outcome. A value of 0 counts as success
''' and sets DialogResult to OK. The other buttons close the form or open a purchase URL. The window
''' can be dragged two ways: the form's own mouse handlers share isMouseDown and mouseOffset, while
''' the title label's handlers use startX and StartY. If a caller sets SR to True before the form
''' loads, Load closes it at once.
''' </summary>
Public Class Regist
    Inherits CustControls.FormBase
    Private Const Buy_InstallName_Key_Str As String = "InstallName"
    Private Const Buy_Regedit_KeyName As String = "reg"
    Private Const Buy_Setting_KeyName As String = "setting"
    Public isLoad As Boolean
    Private isMouseDown As Boolean
    Private mouseOffset As Point
    Private Const Reg_LicenseCodeKey As String = "License" 'License
    Private Const Reg_ProductRootKey As String = "\Software" '软件上一级注册表
    Private Const Reg_RegisterNameKey As String = "regname"
    Private startX As Integer
    Private StartY As Integer
    Public SR As Boolean = False
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化代码。
        If SR Then
            Me.Opacity = 0
        End If
        WELVALIX.SkinsManager.SkinOption.ApplySkin(Me)
        ' Making these controls children of pic_main means their Location values are measured from
        ' pic_main and they draw inside it.
        SetControlParent()
        AddHandler Me.MouseDown, AddressOf Regist_MouseDown
    End Sub

    Private Sub SetControlParent()
        Me.LabReg1.Parent = pic_main
        Me.LabReg2.Parent = pic_main
        Me.LabReg3.Parent = pic_main
        Me.LabReg4.Parent = pic_main
        Me.LabReg5.Parent = pic_main
        Me.Lab_LicenseName.Parent = pic_main
        Me.Lab_LicenseCode.Parent = pic_main
        Me.txt_LicensedMail.Parent = pic_main
        Me.txt_RegCode.Parent = pic_main
        Me.Btn_FreeTrail.Parent = pic_main
        Me.Btn_BuyNow.Parent = pic_main
        Me.Btn_Reg.Parent = pic_main
        Me.Btn_Exit.Parent = pic_main
        Me.Lab_Title.Parent = pic_main
    End Sub

    Private Sub Regist_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SR = False
    End Sub

    Private Sub Regist_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The screen offset from cursor to form corner is stored once per press. For example,
            ' with Left 100 and the cursor at X 150 the offset is -50, so a cursor at X 200 later
            ' puts the form at X 150.
            mouseOffset = New Point(Left - Control.MousePosition.X, Top - Control.MousePosition.Y)
            isMouseDown = True
        End If
    End Sub

    Private Sub Regist_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If isMouseDown Then
            Dim mousePos As Point = Control.MousePosition
            ' Point is a structure, so Offset changes only this local copy before it is assigned
            ' to Location.
            mousePos.Offset(mouseOffset.X, mouseOffset.Y)
            Location = mousePos
        End If
    End Sub

    Private Sub Regist_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isMouseDown = False
        End If
    End Sub

    Private Sub LabTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lab_Title.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' These are label-relative coordinates. Because the label moves with the form, the
            ' press point stays fixed under the cursor during the drag.
            startX = e.X
            StartY = e.Y
        End If
    End Sub

    Private Sub LabTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lab_Title.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' For example, a press at X 10 followed by a move reported at X 15 shifts the form 5
            ' pixels right, which brings the cursor back to X 10 in the label.
            Left += e.X - startX
            Top += e.Y - StartY
        End If
    End Sub

    Private Sub Btn_Register_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Reg.Click
        Try
            If String.IsNullOrEmpty(txt_LicensedMail.Text) Then
                ' The leading line breaks push the message text lower inside the box.
                ShowMessage.MsgBox.Show("Error", vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & "Enter your License Email.", _
                    ShowMessage.MsgBtn.Confirm, ShowMessage.MsgPicBox.Error, False)
            ElseIf String.IsNullOrEmpty(txt_RegCode.Text) Then
                ShowMessage.MsgBox.Show("Error", vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & "Enter your License code.", _
                ShowMessage.MsgBtn.Confirm, ShowMessage.MsgPicBox.Error, False)
            Else
                ' Text is trimmed only here; the empty checks above test the untrimmed text.
                AppInfo.RegistInfo.Regist(txt_LicensedMail.Text.Trim, txt_RegCode.Text.Trim)
                ' Success is judged from the shared settings value, not from any result returned
                ' by Regist.
                If AppInfo.SysSetInfo.SysUserSetInfo.IsRegist = 0 Then
                    ShowMessage.MsgBox.Show("Information", vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & "Register successfully.", _
                        ShowMessage.MsgBtn.Confirm, ShowMessage.MsgPicBox.Information, False)
                    ' Setting DialogResult closes a modally shown form. On failure the form stays
                    ' open so the user can try again.
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    ShowMessage.MsgBox.Show("Information", vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & vbLf & vbCr & "Register failure.", _
                        ShowMessage.MsgBtn.Confirm, ShowMessage.MsgPicBox.Error, False)
                End If
            End If
        Catch ex As Exception
            ' Any exception during registration is shown in full rather than rethrown.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub Btn_OrderLater_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_FreeTrail.Click
        ' When the form is shown modally, closing it this way leaves the caller with Cancel rather
        ' than OK.
        Close()
    End Sub

    Private Sub Btn_OrderNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_BuyNow.Click
        ' The dialog stays open while the purchase page is opened.
        AppInfo.BuyInfo.OpenURL(AppInfo.BuyInfo.getBuyNowUrl(True), False)
    End Sub

    Private Sub Regist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SR Then
            Me.Close()
        End If
    End Sub

    Private Sub Btn_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Exit.Click
        Close()
    End Sub

End Class
