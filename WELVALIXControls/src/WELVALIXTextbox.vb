' TextBox that draws its own one-pixel border over the window edge, switching between a normal and
' a highlight colour. Focus and mouse overrides record hover state and invalidate when HotTrack is
' on. WndProc lets the base control handle each message first. Then, for two message codes, it
' obtains the whole window's device context and paints the border rectangle over it. Border
' drawing happens only when BorderStyle is FixedSingle, and the highlight colour applies while
' HotTrack is on and the box is focused or under the pointer.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

<System.ComponentModel.ToolboxItem(True)> _
    Partial Public Class WELVALIXTextBox
    Inherits System.Windows.Forms.TextBox
#Region "变量"
    ''' <summary>
    ''' Initial colours match the DefaultValue attributes below: 167,166,170 is A7A6AA and 51,94,168
    ''' is 335EA8, so the designer treats them as unchanged.
    ''' </summary>
    Private _BorderColor As Color = Color.FromArgb(167, 166, 170)
    Private _HotColor As Color = Color.FromArgb(51, 94, 168)
    Private _HotTrack As Boolean = True
    ''' <summary>
    ''' Set by OnMouseMove and cleared by OnMouseLeave; read only in WndProc to pick the border
    ''' colour.
    ''' </summary>
    Private _IsMouseOver As Boolean
    Private _TextbackGroundColor As Color = Color.White
#End Region

#Region "构造函数"
    Public Sub New()
        Me.ImeMode = Windows.Forms.ImeMode.On
    End Sub
#End Region

#Region "API声明"
    ''' <summary>
    ''' A window DC covers the whole window including the non-client border, so drawing through it
    ''' can reach the outer edge that a client-area DC cannot.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function GetWindowDC(ByVal hWnd As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Each DC obtained from GetWindowDC is paired with a ReleaseDC call in WndProc.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    End Function
#End Region

#Region "属性"

    ''' <summary>
    ''' 控件边框颜色
    ''' </summary>
    <System.ComponentModel.Description("Gets or sets the border color control")> _
    <System.ComponentModel.DefaultValue(GetType(Color), "#A7A6AA")> _
    <System.ComponentModel.Category("Exterior")> _
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            ' Invalidate leads to a paint message, which WndProc answers by redrawing the border
            ' in the new colour.
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 当鼠标经过控件时候的边框颜色
    ''' 仅当BorderStyle有效控件为FixedSingle时
    ''' </summary>
    <System.ComponentModel.Description("Gets or sets the border color when the mouse passes control control. Only when BorderStyle effective control to FixedSingle")> _
    <System.ComponentModel.Category("Exterior")> _
    <System.ComponentModel.DefaultValue(GetType(Color), "#335EA8")> _
    Public Property HotColor() As Color
        Get
            Return _HotColor
        End Get
        Set(ByVal value As Color)
            _HotColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置指示鼠标经过控件边框时是否改变控件的值。
    ''' 仅当BorderStyle有效控件为FixedSingle时
    ''' </summary>
    <System.ComponentModel.Description("Gets or sets a value that indicates when the mouse passes control borders controls whether changes. Only when BorderStyle effective control to FixedSingle")> _
    <System.ComponentModel.Category("Behavior")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property HotTrack() As Boolean
        Get
            Return _HotTrack
        End Get
        Set(ByVal value As Boolean)
            _HotTrack = value
            Me.Invalidate()
        End Set
    End Property

    Public Property TextBackGroundColor As Color
        Get
            Return _TextbackGroundColor
        End Get
        Set(value As Color)
            _TextbackGroundColor = value
        End Set
    End Property

#End Region

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        ' Focus affects the border colour under HotTrack, so the border must be redrawn.
        If _HotTrack Then Me.Invalidate()
        MyBase.OnGotFocus(e)
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        If _HotTrack Then Me.Invalidate()
        MyBase.OnLostFocus(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        _IsMouseOver = False
        If _HotTrack Then Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        _IsMouseOver = True
        ' Every mouse move invalidates while HotTrack is on, which keeps the highlight current but
        ' repaints often.
        If _HotTrack Then Me.Invalidate()

        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Base handling runs first so the standard drawing is finished before the custom border is
        ' painted on top.
        MyBase.WndProc(m)
        If m.Msg = &HF OrElse m.Msg = &H133 Then
            Dim hDC As IntPtr = GetWindowDC(m.HWnd)
            ' Zero means no DC was obtained, so nothing is drawn or released.
            If hDC.ToInt32() <> 0 Then
                Dim p As Pen
                p = New Pen(_BorderColor, 1)
                If Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle Then
                    ' With HotTrack off, the pen keeps the _BorderColor it was created with.
                    If _HotTrack Then
                        If Me.Focused Then
                            p.Color = _HotColor
                        ElseIf _IsMouseOver Then
                            p.Color = _HotColor
                        Else
                            p.Color = _BorderColor
                        End If
                    End If
                    Dim g As Graphics = Graphics.FromHdc(hDC)
                    g.SmoothingMode = SmoothingMode.AntiAlias
                    ' The rectangle covers the outermost pixel ring: for Width 120 and Height 24
                    ' it runs from (0,0) to (119,23).
                    g.DrawRectangle(p, 0, 0, Me.Width - 1, Me.Height - 1)
                    g.Dispose()
                End If
                p.Dispose()
                ' The message result is set to zero after drawing, replacing the value the base
                ' handler returned.
                m.Result = IntPtr.Zero
                ' Released only after the Graphics built on it has been disposed.
                ReleaseDC(m.HWnd, hDC)
            End If
        End If
    End Sub

End Class
