' Draws a horizontal progress track, a fill proportional to a value, and a round or image thumb
' that the user can click or drag. Two values are kept: Value, the committed position, and
' ValueTemp, the position drawn; mouse handlers move ValueTemp, and releasing the button raises
' DragValueChanged and commits it to Value. SetElementOffset computes the track insets and size on
' Load and whenever the thumb image changes, and BtnRectangleChanged places the thumb from
' ValueTemp on every resize and value change. SetBtnImage picks the thumb image from the hover,
' pressed and enabled state each time one of them changes.
Imports System.ComponentModel
Imports CommonLibrary

<DefaultEvent("DragValueChanged")> _
Public Class PlayProgressBar

    '控件进度改变参数
    Public Class ProgressDragValueChangedEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Carries the value reached when the mouse is released, before it is written to Value.
        ''' </summary>
        Public Sub New(ByVal value As Long)
            _newValue = value
        End Sub
        Private _newValue As Long
        ReadOnly Property NewValue() As Long
            Get
                Return _newValue
            End Get
        End Property
    End Class

    Public Delegate Sub DragValueChangedHandler(ByVal sender As Object, ByVal e As ProgressDragValueChangedEventArgs)

    Sub New()
        InitializeComponent()
        ' Buffered painting reduces flicker from the Invalidate calls made on every drag step.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Only the thumb follows size changes; track width and insets are recomputed by
        ' SetElementOffset alone.
        AddHandler Me.SizeChanged, AddressOf BtnRectangleChanged
        Me.Height = 14
        Me.Width = 100
        Me.BackColor = Color.Blue
        Me.ForeColor = Color.Yellow
    End Sub

    Protected Sub BtnRectangleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not ValueBtnImage Is Nothing Then
            ' The thumb is centred on the end of the fill: ProgressWidth*ValueTemp\MaxValue +
            ' inset - half the image width. With width 86, value 50 of 100, inset 7 and a 14-wide
            ' image: 43+7-7 = 43.
            ValueBtnRectangle = New System.Drawing.Rectangle(CInt(ProgressWidth * ValueTemp \ MaxValue) + _elementOffset_x - ValueBtnImage.Width \ 2, 0, ValueBtnImage.Width, ValueBtnImage.Height)
        Else
            ' Without an image the thumb is a Height-sized square (drawn as a circle); y here is
            ' its horizontal position.
            Dim y As Integer = CInt(ProgressWidth * ValueTemp \ MaxValue) + _elementOffset_x - Me.Height \ 2
            ValueBtnRectangle = New Rectangle(y, 0, Me.Height, Me.Height)
        End If
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Switches the thumb to or from the disabled image.
        Me.SetBtnImage()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.CanChangeProgressByMouse Then
            ' A click jumps straight to the clicked point on the track, measured from the track
            ' offset and scaled by ProgressWidth. With MaxValue 100, offset 7 and ProgressWidth
            ' 86, a click at X 50 gives 50.
            ValueTemp = Me.MaxValue * (e.X - _elementOffset_x) / CLng(Me.ProgressWidth)
            ' _isMouseDown marks a drag in progress; setting IsMouseDown_btn also refreshes the
            ' thumb image.
            _isMouseDown = True
            IsMouseDown_btn = True
            ' Later moves add a delta to this anchor X and value instead of jumping to the
            ' pointer.
            _mouseDownLocationX = e.X
            _mouseDownValue = ValueTemp
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        _isMouseEnter = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        _isMouseEnter = False
        IsMouseEnter_btn = False
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A negative key state means the left button is held; otherwise the button was released
        ' without a MouseUp reaching this control, so the drag is ended here.
        If Win32Api.ApiFunction.GetKeyState(ApiStruct.VirtualKeyCodes.ButtonLeft) > -1 Then
            OnMouseUp(e)
        End If
        ' Hit test against the thumb rectangle, inclusive on every edge, for the hover and pressed
        ' images.
        If e.X >= ValueBtnRectangle.X AndAlso e.X <= ValueBtnRectangle.X + ValueBtnRectangle.Width AndAlso _
           e.Y >= ValueBtnRectangle.Y AndAlso e.Y <= ValueBtnRectangle.Y + ValueBtnRectangle.Height Then
            IsMouseEnter_btn = True
            If _isMouseDown Then IsMouseDown_btn = True
        ElseIf IsMouseEnter_btn Then
            IsMouseEnter_btn = False
        End If

        If _isMouseDown Then
            ' Start value plus MaxValue*dx/ProgressWidth: starting at 50 and moving 43 px on an 86
            ' px track with MaxValue 100 gives 100. The ValueTemp setter clamps the result.
            ValueTemp = MaxValue * (e.X - _mouseDownLocationX) / CLng(ProgressWidth) + _mouseDownValue
            ' With AlwayChangeValue, Value follows the drag and raises ValueChanged on each move;
            ' otherwise only release commits it.
            If AlwayChangeValue Then Value = ValueTemp
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If _isMouseDown Then
            IsMouseDown_btn = False
            _isMouseDown = False
            ' Raised only when a handler is attached, and before Value is set, so handlers still
            ' see the old Value next to the new one in the arguments.
            If Not DragValueChangedEvent Is Nothing Then
                Dim pe As New ProgressDragValueChangedEventArgs(ValueTemp)
                RaiseEvent DragValueChanged(Me, pe)
            End If
            ' _isMouseDown is already cleared, so the Value setter also syncs ValueTemp.
            Value = ValueTemp
        End If
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' Track background: image stretched to the track area, else BackColor.
        If Not ProgressBackImage Is Nothing Then
            e.Graphics.DrawImage(ProgressBackImage, _elementOffset_x, _elementOffset_y, Me.ProgressWidth, Me.ProgressHeight)
        Else
            Using backBrush As New System.Drawing.SolidBrush(Me.BackColor)
                e.Graphics.FillRectangle(backBrush, _elementOffset_x, _elementOffset_y, Me.ProgressWidth, Me.ProgressHeight)
            End Using
        End If
        ' The fill width is ProgressWidth*ValueTemp\MaxValue in both branches.
        If Not ForeImage Is Nothing AndAlso Not ValueTemp = 0 AndAlso Not MaxValue = 0 Then
            ' A narrower image is stretched to the fill width; a wider one is cropped from its
            ' left edge, so its pattern keeps its scale as the fill grows.
            If ForeImage.Width < ProgressWidth Then
                e.Graphics.DrawImage(ForeImage, New Rectangle(_elementOffset_x, _elementOffset_y, ProgressWidth * ValueTemp \ MaxValue, ProgressHeight))
            Else
                e.Graphics.DrawImage(ForeImage, New Rectangle(_elementOffset_x, _elementOffset_y, ProgressWidth * ValueTemp \ MaxValue, ProgressHeight), 0, 0, ProgressWidth * ValueTemp \ MaxValue, ForeImage.Height, GraphicsUnit.Pixel)
            End If
        Else
            ' Also reached when ForeImage is set but ValueTemp is 0, which gives a zero-width
            ' fill.
            Using foreBrush As New System.Drawing.SolidBrush(Me.ForeColor)
                e.Graphics.FillRectangle(foreBrush, _elementOffset_x, _elementOffset_y, ProgressWidth * ValueTemp \ MaxValue, ProgressHeight)
            End Using
        End If
        ' The thumb is drawn only while hovering unless AlwayShowProgressBtn is set.
        If AlwayShowProgressBtn OrElse _isMouseEnter Then
            If Not ValueBtnImage Is Nothing Then
                e.Graphics.DrawImage(ValueBtnImage, ValueBtnRectangle)
            Else
                Using btnBrush As New System.Drawing.SolidBrush(ValueBtnColor)
                    e.Graphics.FillEllipse(btnBrush, ValueBtnRectangle)
                End Using
            End If

        End If
    End Sub

    Private Sub PlayProgressBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Insets depend on the final Width and Height, so they are computed at Load, not in the
        ' constructor.
        Me.SetElementOffset()
    End Sub

    Private Sub SetBtnImage()
        ' Order of choice: disabled image, then pressed (needs both the thumb flag and an active
        ' drag), then hover, then default. Assigning ValueBtnImage relays out the control when the
        ' bitmap differs.
        If Me.Enabled Then
            If IsMouseEnter_btn AndAlso _isMouseEnter Then
                If IsMouseDown_btn AndAlso _isMouseDown Then
                    ValueBtnImage = ValueImageBtnDown
                Else
                    ValueBtnImage = ValueImageBtnOn
                End If
            Else
                ValueBtnImage = ValueImageBtnDefault
            End If

        Else
            Me.ValueBtnImage = ValueImageBtnDisabled
        End If
    End Sub

    Private Sub SetElementOffset()
        ' Centres the track vertically on the background image height, else on ProgressHeight;
        ' Height 14 and a 4-pixel track give 5.
        _elementOffset_y = If(ProgressBackImage IsNot Nothing, (Me.Height - ProgressBackImage.Height) \ 2, (Me.Height - ProgressHeight) \ 2)
        If ValueBtnImage IsNot Nothing Then
            ' A horizontal inset of half the thumb keeps the thumb inside the control at 0 and at
            ' MaxValue. Width 100, Height 14 and no image give inset 7 and track width 86.
            _elementOffset_x = ValueBtnImage.Width \ 2
        Else
            _elementOffset_x = Me.Height \ 2
        End If
        ' These setters can replace ForeImage with a thumbnail.
        ProgressWidth = Me.Width - _elementOffset_x * 2
        ProgressHeight = Me.Height - _elementOffset_y * 2
    End Sub

    <Browsable(True), Description("Progress Drag the current progress value change event")> _
    Public Event DragValueChanged As DragValueChangedHandler
    <Browsable(True), Description("Property value change event")> _
    Public Event ValueChanged As EventHandler

    Public Property AlwayChangeValue() As Boolean
        Get
            Return _alwayChangeValue
        End Get
        Set(ByVal value As Boolean)
            _alwayChangeValue = value
        End Set
    End Property

    Public Property AlwayShowProgressBtn() As Boolean
        Get
            Return _alwayShowProgressBtn
        End Get
        Set(ByVal value As Boolean)
            _alwayShowProgressBtn = value
        End Set
    End Property

    Public Property CanChangeProgressByMouse() As Boolean
        Get
            Return _canChangeProgressByMouse
        End Get
        Set(ByVal value As Boolean)
            _canChangeProgressByMouse = value
        End Set
    End Property

    ''' <summary>
    ''' Writing this does not recompute ProgressWidth; the next SetElementOffset call overwrites it.
    ''' </summary>
    Public Property ElementOffset_X() As Integer
        Get
            Return _elementOffset_x
        End Get
        Set(ByVal value As Integer)
            _elementOffset_x = value
        End Set
    End Property

    ''' <summary>
    ''' Left and top insets of the track inside the control, in pixels.
    ''' </summary>
    Private _elementOffset_x As Integer
    Private _elementOffset_y As Integer

    <Browsable(True), Category("Shape"), Description("Progress that has been desired picture"), DefaultValue(True)> _
    Public Property ForeImage() As Bitmap
        Get
            Return _foreImage
        End Get
        Set(ByVal value As Bitmap)
            _foreImage = value
        End Set
    End Property
    Private _foreImage As Bitmap

    ''' <summary>
    ''' Changing the pressed or hover flag refreshes the thumb image at once.
    ''' </summary>
    Private Property IsMouseDown_btn() As Boolean
        Get
            Return _isMouseDown_btn
        End Get
        Set(ByVal value As Boolean)
            _isMouseDown_btn = value
            SetBtnImage()
        End Set
    End Property

    Private Property IsMouseEnter_btn() As Boolean
        Get
            Return _isMouseEnter_btn
        End Get
        Set(ByVal value As Boolean)
            _isMouseEnter_btn = value
            SetBtnImage()
        End Set
    End Property
    Private _isMouseDown_btn As Boolean
    Private _isMouseEnter_btn As Boolean

    <Category("Progress"), Description("Progress maximum"), DefaultValue(100), Browsable(True)> _
    Public Property MaxValue() As Long
        Get
            Return _maxValue
        End Get
        Set(ByVal value As Long)
            ' Zero or negative becomes 1, so the divisions by MaxValue never divide by zero. An
            ' existing Value is not re-clamped here.
            value = If(value <= 0, 1, value)
            _maxValue = value
        End Set
    End Property

    <Category("Progress"), Description("Progress Min"), DefaultValue(0), Browsable(True)> _
    Public ReadOnly Property MinValue() As Integer
        Get
            ' Nothing in this class writes _minValue, so it stays 0.
            Return _minValue
        End Get
    End Property

    <Category("Shape"), Description("Unfinished progress needs pictures"), Browsable(True), DefaultValue(True)> _
    Public Property ProgressBackImage() As Bitmap
        Get
            Return _progressBackImage
        End Get
        Set(ByVal value As Bitmap)
            _progressBackImage = value
        End Set
    End Property
    Private _progressBackImage As Bitmap

    Public Property ProgressHeight() As Integer
        Get
            Return _progressHeight
        End Get
        Set(ByVal value As Integer)
            _progressHeight = value
            ' A foreground image wider than the track is replaced by a thumbnail of exactly the
            ' track size, once both dimensions are positive.
            If ForeImage IsNot Nothing AndAlso ForeImage.Width > _progressWidth AndAlso _progressWidth > 0 AndAlso _progressHeight > 0 Then
                ForeImage = ForeImage.GetThumbnailImage(_progressWidth, _progressHeight, Nothing, Nothing)
            End If
        End Set
    End Property
    Private _progressHeight As Integer
    Public Property ProgressWidth() As Integer
        Get
            Return _progressWidth
        End Get
        Set(ByVal value As Integer)
            _progressWidth = value
            ' Same downscaling rule as ProgressHeight.
            If ForeImage IsNot Nothing AndAlso ForeImage.Width > _progressWidth AndAlso _progressWidth > 0 AndAlso _progressHeight > 0 Then
                ForeImage = ForeImage.GetThumbnailImage(_progressWidth, _progressHeight, Nothing, Nothing)
            End If
        End Set
    End Property
    Private _progressWidth As Integer

    <Category("Progress"), Description("Current progress value"), DefaultValue(0), Browsable(True)> _
    Public Property Value() As Long
        Get
            Return _value
        End Get
        Set(ByVal value As Long)
            ' Clamped to MinValue..MaxValue. During a drag ValueTemp is left alone so the thumb
            ' stays under the mouse, and ValueChanged fires on every set, even with an unchanged
            ' value.
            If value > MaxValue Then value = MaxValue
            If value < MinValue Then value = MinValue
            _value = value
            If Not _isMouseDown Then ValueTemp = _value
            RaiseEvent ValueChanged(Me, New EventArgs())
        End Set
    End Property
    Private _value As Long

    <Browsable(True), Category("Shape"), Description("Progress button color"), DefaultValue(True)> _
    Public Property ValueBtnColor() As System.Drawing.Color
        Get
            Return _valueBtnColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            _valueBtnColor = value
        End Set
    End Property

    Public Property ValueBtnImage() As Bitmap
        Get
            Return _valueBtnImage
        End Get
        Set(ByVal value As Bitmap)
            ' Reference comparison skips relayout when the same bitmap is assigned again; a
            ' different size changes the insets and track width.
            If _valueBtnImage IsNot value Then
                _valueBtnImage = value
                SetElementOffset()
                BtnRectangleChanged(Me, New EventArgs())
                Me.Invalidate(ValueBtnRectangle)
            End If
        End Set
    End Property
    Private _valueBtnImage As Bitmap

    Public Property ValueBtnRectangle() As Rectangle
        Get
            Return _valueBtnRectangle
        End Get
        Set(ByVal value As Rectangle)
            _valueBtnRectangle = value
        End Set
    End Property
    Private _valueBtnRectangle As Rectangle

    <Description("Progress button image (default)"), DefaultValue(True), Browsable(True), Category("Shape")> _
    Public Property ValueImageBtnDefault() As Bitmap
        Get
            Return _valueImageBtnDefault
        End Get
        Set(ByVal value As Bitmap)
            ' The active thumb image is refreshed only when a different bitmap is assigned; the
            ' other three image setters follow the same rule.
            If _valueImageBtnDefault IsNot value Then

                _valueImageBtnDefault = value
                SetBtnImage()
            End If
        End Set
    End Property
    Private _valueImageBtnDefault As Bitmap
    <Category("Shape"), Description("Progress button image (disabled)"), Browsable(True), DefaultValue(True)> _
    Public Property ValueImageBtnDisabled() As Bitmap
        Get
            Return _valueImageBtnDisabled
        End Get
        Set(ByVal value As Bitmap)
            If _valueImageBtnDisabled IsNot value Then

                _valueImageBtnDisabled = value
                SetBtnImage()
            End If
        End Set
    End Property
    Private _valueImageBtnDisabled As Bitmap

    <Browsable(True), Category("Shape"), Description("Progress button picture (mouse button pressed)"), DefaultValue(True)> _
    Public Property ValueImageBtnDown() As Bitmap
        Get
            Return _valueImageBtnDown
        End Get
        Set(ByVal value As Bitmap)
            If _valueImageBtnDown IsNot value Then
                _valueImageBtnDown = value
                SetBtnImage()
            End If
        End Set
    End Property
    Private _valueImageBtnDown As Bitmap

    <Category("Shape"), Description("Progress button image (a button on the mouse)"), Browsable(True), DefaultValue(True)> _
    Public Property ValueImageBtnOn() As Bitmap
        Get
            Return _valueImageBtnOn
        End Get
        Set(ByVal value As Bitmap)
            If _valueImageBtnOn IsNot value Then
                _valueImageBtnOn = value
                SetBtnImage()
            End If
        End Set
    End Property
    Private _valueImageBtnOn As Bitmap

    Private Property ValueTemp() As Long
        Get
            Return _valueTemp
        End Get
        Set(ByVal value As Long)
            ' Everything drawn comes from ValueTemp: it is clamped like Value, then the thumb is
            ' moved and the whole control repainted.
            If value > MaxValue Then value = MaxValue
            If value < MinValue Then value = MinValue
            _valueTemp = value
            BtnRectangleChanged(Me, New EventArgs())
            Me.Invalidate()
        End Set
    End Property
    Private _valueTemp As Long

    ''' <summary>
    ''' Pointer X and value captured at mouse-down, the anchor for drag deltas.
    ''' </summary>
    Private _mouseDownLocationX As Integer
    Private _mouseDownValue As Long
    ''' <summary>
    ''' Default maximum of 100, matching the designer DefaultValue.
    ''' </summary>
    Private _maxValue As Long = 100
    Private _minValue As Integer
    Private _valueBtnColor As System.Drawing.Color = Color.Red
    Private _alwayChangeValue As Boolean
    Private _alwayShowProgressBtn As Boolean
    Private _isMouseEnter As Boolean
    Private _isMouseDown As Boolean
    ''' <summary>
    ''' Clicking and dragging are enabled by default.
    ''' </summary>
    Private _canChangeProgressByMouse As Boolean = True
End Class
