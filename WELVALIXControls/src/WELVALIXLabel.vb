Imports System.Drawing, System.Windows.Forms

Partial Public Class WELVALIXLabel
    Inherits Label

#Region "字段"
    '画字画笔
    Private _brush As Brush
    '自适应控件大小默认不初始化
    Private _isAutoSize As Boolean
    '完成控件大小初始化
    Private _isInitSize As Boolean
    '初始化控件文字的坐标
    Private _isInitTextPoint As Boolean
    '文字的坐标
    Private _textPoint As Point
#End Region

#Region "构造函数"
    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.UserPaint, True)
        _brush = New SolidBrush(ForeColor)
        _isAutoSize = False
        _isInitSize = False
        ' The shadowed AutoSize below keeps its own flag, so Label's built-in sizing stays off and
        ' only UpSize changes the size.
        MyBase.AutoSize = False
    End Sub
#End Region

#Region "方法"
    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        If _isAutoSize Then UpSize()
        UpTextPoint()
        Invalidate()
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
        MyBase.OnForeColorChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Not _isInitTextPoint Then UpTextPoint()
        ' Sizing waits for the first paint when AutoSize was set after the text, since the setter
        ' does not resize.
        If Not _isInitSize AndAlso _isAutoSize Then UpSize()
        If Font IsNot Nothing AndAlso _brush IsNot Nothing AndAlso Not String.IsNullOrEmpty(Text) Then
            _brush.Dispose()
            _brush = New SolidBrush(ForeColor)
            e.Graphics.DrawString(Text, Font, _brush, New Rectangle(_textPoint, New Size(Width - _textPoint.X, Height - _textPoint.Y)))
        End If
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        UpTextPoint()
        Invalidate()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        If _isAutoSize Then UpSize()
        UpTextPoint()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Places the text in the padded area by TextAlign. Before the handle exists nothing is
    ''' measured, so the first paint places it, also after a TextAlign set later than Text.
    ''' </summary>
    Private Sub UpTextPoint()
        If Not IsHandleCreated Then Return
        Dim area As New Rectangle(Padding.Left, Padding.Top, Width - Padding.Horizontal, Height - Padding.Vertical)
        Dim g As Graphics = CreateGraphics()
        Dim f As Size = System.Drawing.Size.Ceiling(g.MeasureString(Text, Font, Math.Max(area.Width, 1)))
        g.Dispose()
        Dim align As Integer = CInt(TextAlign)
        Dim x As Integer = area.Left
        Dim y As Integer = area.Top
        If (align And &H222) <> 0 Then x += (area.Width - f.Width) \ 2
        If (align And &H444) <> 0 Then x += area.Width - f.Width
        If (align And &H70) <> 0 Then y += (area.Height - f.Height) \ 2
        If (align And &H700) <> 0 Then y += area.Height - f.Height
        _textPoint = New Point(x, y)
        _isInitTextPoint = True
    End Sub

    Private Sub UpSize()
        If Not Disposing AndAlso Not IsDisposed Then
            ' Before the handle exists the text is measured on the screen, so measuring works before
            ' the control is shown. A handle made here, before the label has its parent, would stay
            ' parked under Mono, which gives a hidden child's window its parent only when it is made.
            If Not String.IsNullOrEmpty(Text) Then
                _isInitSize = True
                Dim g As Graphics = If(IsHandleCreated, CreateGraphics(), Graphics.FromHwnd(IntPtr.Zero))
                Dim f As SizeF = g.MeasureString(Text, Font)
                g.Dispose()
                ' Example: text measuring 40.3 wide with padding 3 on each side gives 41 + 3 + 3 +
                ' 2 = 49.
                Dim newWidth As Integer = CInt(Fix(Math.Ceiling(f.Width))) + Padding.Left + Padding.Right + 2
                Dim newHeight As Integer = CInt(Fix(Math.Ceiling(f.Height))) + Padding.Top + Padding.Bottom + 2
                Me.Width = newWidth
                Me.Height = newHeight
                ' If the size was held back, for example by MinimumSize or MaximumSize, the flag
                ' stays false so the next paint tries again.
                If Me.Width <> newWidth OrElse Me.Height <> newHeight Then
                    _isInitSize = False
                End If
            End If
        End If
    End Sub
#End Region

#Region "属性"
    ''' <summary>
    ''' 自适应大小
    ''' </summary>
    Public Shadows Property AutoSize() As Boolean
        Get
            Return _isAutoSize
        End Get
        Set(ByVal value As Boolean)
            _isAutoSize = value
        End Set
    End Property
#End Region

End Class
