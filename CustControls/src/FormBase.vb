' Base form that adds a picture-box title area with minimize and close image buttons. Dragging
' that area moves the top-level window through a system move command. CreateParams adds
' system-menu and min/max styles. DefWndProc watches restore-type size messages and drops the
' window's opacity. It then starts timer_start, whose ticks raise the opacity until the window is
' fully shown. Loading bumps a shared thread counter unless IsLoadSkin is set.
Imports CommonLibrary.Win32Api
Imports CommonLibrary

''窗体最底模板
Public Class FormBase
    ''' <summary>
    ''' 窗体已启用皮肤
    ''' </summary>
    ''' <remarks></remarks>
    Public IsLoadSkin As Boolean


    ''' <summary>
    ''' Runtime-created controls are added after InitializeComponent, so pic_main lands behind
    ''' designer controls in the z-order.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        _canMove = True
        ' Names are set so FindChild or Controls.Find can locate these controls later.
        Me.pic_main = New PictureBox With {.Name = "pic_main"}
        Me.pic_main.SetDoubleBuffered(True)

        Me.btn_min = New ImageButton With {.Name = "btn_min"}
        Me.btn_close = New ImageButton With {.Name = "btn_close"}

        ' AddHandler wires the events here, so dragging and the buttons work from construction
        ' onward.
        AddHandler Me.pic_main.MouseDown, AddressOf pic_main_MouseDown
        AddHandler btn_min.Click, AddressOf btn_min_Click
        AddHandler btn_close.Click, AddressOf btn_close_Click
        Me.Controls.Add(Me.pic_main)
        ' Making the buttons children of pic_main keeps them drawn over and moving with it.
        pic_main.Controls.Add(btn_min)
        pic_main.Controls.Add(btn_close)
    End Sub
    ''' <summary>
    ''' Set to True in the constructor; when False, mouse-down on pic_main does not move the window.
    ''' </summary>
    Private _canMove As Boolean
    Public Property CanMove() As Boolean
        Get
            Return _canMove
        End Get
        Set(ByVal value As Boolean)
            _canMove = value
        End Set
    End Property

#Region "窗体语法整合"

    '添加按钮 WS_MAXIMIZEBOX还原  WS_MINIMIZEBOX最小化
    '添加系统菜单
    Private Const WS_SYSMENU As Integer = &H80000
    '新跟踪点 CS_DBLCLKS
    Private Const CS_DBLCLKS As Integer = &H8
    Private Const WS_MINIMIZEBOX As Integer = &H20000
    Private Const WS_MAXIMIZEBOX As Integer = &H10000
    '设置双缓冲
    Private Const WS_CLIPCHILDREN As Integer = &H2000000
    Private Const WM_SIZE As Integer = &H5
    Private Const MSG_RENDER_END As Integer = 2026

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or WS_SYSMENU Or WS_CLIPCHILDREN Or WS_MINIMIZEBOX Or WS_MAXIMIZEBOX
            ' Assigning replaces every class style from the base, leaving only double-click
            ' delivery.
            cp.ClassStyle = CS_DBLCLKS
            Return cp
        End Get
    End Property

    '捕捉消息 实现窗体动画效果 有一定的效率问题 也可控制一个FORM的显示隐藏 不足就是 不能滑动展开 同时隐藏需动画
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        ' wParam 0 is SIZE_RESTORED, so restores and ordinary resizes restart the fade, not just
        ' the first show.
        If m.Msg = WM_SIZE AndAlso m.WParam.ToInt32() = 0 Then
            Dim stepValue As Double = 0
            Dim pForm As Form = Nothing

            ' An embedded form fades its host window from 0.5; a top-level one starts at 0.
            If Not Me.TopLevel Then
                stepValue = 0.5
                pForm = TryCast(Me.TopLevelControl, Form)
            End If
            pForm = If(pForm Is Nothing, Me, pForm)

            pForm.Opacity = stepValue
            Me.timer_start.Enabled = True
        End If
        MyBase.DefWndProc(m)
    End Sub

#End Region

    Private Sub FormBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ThreadBusy.ThreadNum is a shared counter; this class never decrements it.
        If Not Me.IsLoadSkin Then
            ThreadBusy.ThreadNum += 1
        End If

    End Sub

#Region "自定义方法"

    Private Sub btn_close_Click(ByVal sender As Object, ByVal e As EventArgs) '关闭
        Me.Close()
    End Sub

    Private Sub btn_min_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' 鼠标拉动 标题栏事件 整个窗体拖动方法
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pic_main_MouseDown(sender As Object, e As MouseEventArgs)
        If Me.CanMove AndAlso (e.Button = MouseButtons.Left) Then
            ' Releasing the mouse capture pic_main took on mouse-down lets the system move loop
            ' take over the drag.
            ApiFunction.ReleaseCapture()
            ' Targets TopLevelControl so a FormBase embedded in another window drags its host.
            ApiFunction.SendMessage(Me.TopLevelControl.Handle, WindowsMessage.WM_SYSCOMMAND, &HF012, 0) 'SC_MOVE Or HTCAPTION
        End If
    End Sub

#End Region

#Region "窗体开启动画事件"

    Private Sub timer_start_Tick(sender As Object, e As EventArgs) Handles timer_start.Tick
        Dim pForm As Form = Nothing
        If Not Me.TopLevel Then
            pForm = TryCast(Me.TopLevelControl, Form)
        End If
        ' Resolves the same form as DefWndProc, so the fade lands where opacity was lowered.
        pForm = If(pForm Is Nothing, Me, pForm)
        ' Opacity caps at 1, so from 0 the steps 0.3, 0.6, 0.9, 1 take four ticks; from 0.5 they
        ' take two.
        pForm.Opacity += 0.3
        If pForm.Opacity >= 1 Then
            TryCast(sender, Timer).Enabled = False
        End If
    End Sub

#End Region


End Class
