' Draws a horizontal progress bar with a draggable knob: a track from ProgressBackImage or
' BackColor, a filled part from ForeImage or ForeColor, and a knob from ValueBtnImages or a
' ValueBtnColor ellipse. Value is the committed position and raises ValueChanged, while ValueTemp
' is the drawn one. ValueTemp follows Value except during a mouse drag, when mouse down and move
' drive it and mouse up commits it after raising DragValueChanged. SetElementOffset derives the
' insets and track size on load and whenever the knob image changes. BtnRectangleChanged places
' the knob after each size or ValueTemp change.
Imports System.Drawing
Imports System.ComponentModel
Imports CommonLibrary
Imports CommonLibrary.Win32Api

Partial Public Class ImageProcessBar
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' SizeChanged is hooked before the default size is set, so the 100 x 14 assignment already
    ''' places the knob; BackColor and ForeColor serve as track and fill colours when no images are
    ''' set.
    ''' </summary>
    Public Sub New()
        Me.DoubleBuffered = True
        AddHandler Me.SizeChanged, AddressOf BtnRectangleChanged
        Me.Height = 14
        Me.Width = 100
        Me.BackColor = System.Drawing.Color.Blue
        Me.ForeColor = System.Drawing.Color.Yellow
    End Sub

#Region "Properties"

    '////////////////////////////////图片属性////////////////////////////////////////
    Private _elementOffset_h As Integer

    ''' <summary>
    ''' Reports the horizontal inset of the track, as last computed by SetElementOffset.
    ''' </summary>
    Public Property ElementOffset_h() As Integer
        Get
            Return _elementOffset_h
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Vertical inset that centres the track in the control height; zero when the knob is hidden.
    ''' </summary>
    Private _elementOffset_v As Integer

    ''' <summary>
    ''' Knob bounds in client coordinates, top-aligned at y 0; also the hover hit-test area and the
    ''' region repainted alone when only the knob image changes.
    ''' </summary>
    Private _valueBtnRectangle As Rectangle

    Private _progressBackImage As Bitmap
    ''' <summary>
    ''' 未完成的进度背景图片
    ''' </summary>
    <Description("Unfinished progress needs pictures")>
    <Category("Shape")>
    <DefaultValue(True)>
    <Browsable(True)>
    Public Property ProgressBackImage() As Bitmap
        Get
            Return _progressBackImage
        End Get
        Set(ByVal value As Bitmap)

            _progressBackImage = value
            ' offset_top becomes half the amount by which the track image is taller than the fill
            ' image, e.g. 20 and 14 give 3; it is recomputed only when both images are set and the
            ' track is taller.
            If Not ProgressBackImage Is Nothing AndAlso Not ForeImage Is Nothing AndAlso ProgressBackImage.Height > ForeImage.Height Then
                offset_top = (ProgressBackImage.Height - ForeImage.Height) >> 1
            End If
        End Set
    End Property

    Private offset_top As Integer
    Private _foreImage As Bitmap

    ''' <summary>
    ''' 需要完成的进度的图片
    ''' </summary>
    <DefaultValue(True)>
    <Description("Progress that has been desired picture")>
    <Category("Shape")>
    <Browsable(True)>
    Public Property ForeImage() As Bitmap
        Get
            Return _foreImage
        End Get
        Set(ByVal value As Bitmap)
            _foreImage = value
            If Not ProgressBackImage Is Nothing AndAlso Not ForeImage Is Nothing AndAlso ProgressBackImage.Height > ForeImage.Height Then
                offset_top = (ProgressBackImage.Height - ForeImage.Height) >> 1
            End If
        End Set
    End Property

    Private _isMouseDown As Boolean

    Public Property IsMouseDown() As Boolean
        Get
            Return _isMouseDown
        End Get
        Set(ByVal value As Boolean)

            ' The knob image is reselected only on a real transition.
            If Not value = _isMouseDown Then
                _isMouseDown = value
                SetValueBtnImage()
            End If
        End Set
    End Property

    Private _isMouseEnter As Boolean

    Public Property IsMouseEnter() As Boolean
        Get
            Return _isMouseEnter
        End Get
        Set(ByVal value As Boolean)

            If Not value = _isMouseEnter Then
                _isMouseEnter = value
                ' Hover decides whether the knob is drawn at all unless AlwayShowProgressBtn is
                ' set, so the whole control is repainted.
                Me.Invalidate()
            End If
        End Set
    End Property

    Private _isMouseEnterForBtn As Boolean

    Public Property IsMouseEnterForBtn() As Boolean
        Get
            Return _isMouseEnterForBtn
        End Get
        Set(ByVal value As Boolean)

            If Not value = _isMouseEnterForBtn Then
                _isMouseEnterForBtn = value
                SetValueBtnImage()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only OnMouseDown checks this; with it off, the mouse never sets IsMouseDown, so moves and
    ''' releases leave the value alone.
    ''' </summary>
    Private _canChangeProgressByMouse As Boolean = True

    Public Property CanChangeProgressByMouse() As Boolean
        Get
            Return _canChangeProgressByMouse
        End Get
        Set(ByVal value As Boolean)
            _canChangeProgressByMouse = value
        End Set
    End Property

    ''' <summary>
    ''' Drag anchor: the press position and the value it produced, so later moves shift the value by
    ''' the pointer's distance from the press.
    ''' </summary>
    Private _mouseDownLocationX As Integer
    Private _mouseDownValue As Integer

    ''' <summary>
    ''' 总进度
    ''' </summary>
    <DefaultValue(100)>
    <Category("Progress")>
    <Browsable(True)>
    <Description("Progress maximum")>
    Public Property MaxValue() As Integer
        Get
            Return _maxValue
        End Get
        Set(ByVal value As Integer)
            ' Zero or negative maxima are stored as 1, e.g. -5 becomes 1, so the integer divisions
            ' by MaxValue in painting and knob placement never divide by zero.
            value = If(value <= 0, 1, value)
            _maxValue = value
        End Set
    End Property

    Private _minValue As Integer

    ''' <summary>
    ''' 最小进度
    ''' </summary>
    <DefaultValue(0)>
    <Category("Progress")>
    <Browsable(True)>
    <Description("Progress Min")>
    Public ReadOnly Property MinValue() As Integer
        Get
            Return _minValue
        End Get
    End Property

    Private _progressHeight As Integer

    Public Property ProgressHeight() As Integer
        Get
            Return _progressHeight
        End Get
        Set(ByVal value As Integer)
            _progressHeight = value
            ' A fill image taller than the track is replaced by a copy squashed to the track
            ' height, only once both track dimensions are positive; ForeImage then refers to the
            ' copy.
            If ForeImage IsNot Nothing AndAlso ForeImage.Height > _progressHeight AndAlso _progressWidth > 0 AndAlso _progressHeight > 0 Then
                ForeImage = ForeImage.GetThumbnailImage(ForeImage.Width, _progressHeight, Nothing, IntPtr.Zero)
            End If
        End Set
    End Property

    Private _progressWidth As Integer

    Public Property ProgressWidth() As Integer
        Get
            Return _progressWidth
        End Get
        Set(ByVal value As Integer)
            _progressWidth = value
            ' Same shrinking as for height, applied to the width and keeping the image's current
            ' height.
            If ForeImage IsNot Nothing AndAlso ForeImage.Width > _progressWidth AndAlso _progressWidth > 0 AndAlso _progressHeight > 0 Then
                ForeImage = ForeImage.GetThumbnailImage(_progressWidth, ForeImage.Height, Nothing, IntPtr.Zero)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Controls both knob drawing and whether SetElementOffset insets the track to leave room for
    ''' the knob; the inset changes only at the next SetElementOffset.
    ''' </summary>
    Private _showProgressBtn As Boolean = True

    Public Property ShowProgressBtn() As Boolean
        Get
            Return _showProgressBtn
        End Get
        Set(ByVal value As Boolean)
            _showProgressBtn = value
        End Set
    End Property

    ''' <summary>
    ''' When set, each drag move also commits ValueTemp to Value, so ValueChanged fires throughout
    ''' the drag instead of once on release.
    ''' </summary>
    Private _alwayChangeValue As Boolean

    Public Property AlwayChangeValue() As Boolean
        Get
            Return _alwayChangeValue
        End Get
        Set(ByVal value As Boolean)
            _alwayChangeValue = value
        End Set
    End Property

    ''' <summary>
    ''' Draws the knob even when the pointer is not over the control.
    ''' </summary>
    Private _alwayShowProgressBtn As Boolean

    Public Property AlwayShowProgressBtn() As Boolean
        Get
            Return _alwayShowProgressBtn
        End Get
        Set(ByVal value As Boolean)
            _alwayShowProgressBtn = value
        End Set
    End Property

    Private _maxValue As Integer = 100

    ''' <summary>
    ''' 当前进度的值
    ''' </summary>
    <DefaultValue(0)>
    <Category("Progress")>
    <Browsable(True)>
    <Description("Current progress value")>
    Public Property Value() As Integer
        Get
            Return _value
        End Get
        Set(ByVal value As Integer)
            ' Clamped into range before storing, e.g. with MaxValue 100, 130 becomes 100 and -4
            ' becomes 0.
            If value > MaxValue Then value = MaxValue
            If value < MinValue Then value = MinValue
            _value = value
            ' While the mouse is held, the drawn position is left alone so programmatic updates do
            ' not pull the knob away from the pointer; the release later overwrites Value with the
            ' dragged one.
            If Not IsMouseDown Then
                ValueTemp = _value
            End If
            ' Raised on every assignment, even when the value is unchanged.
            RaiseEvent ValueChanged(Me, New EventArgs)
        End Set
    End Property

    Private _valueBtnImage As Image

    Private Property ValueBtnImage() As Image
        Get
            Return _valueBtnImage
        End Get
        Set(ByVal value As Image)
            ' Nothing and the image already in use are ignored, so a missing state image keeps the
            ' previous knob.
            If Not value Is Nothing AndAlso Not value Is _valueBtnImage Then
                _valueBtnImage = value
                ' The insets depend on the knob width, so they are recomputed before the knob is
                ' repositioned; only the knob area is then invalidated.
                SetElementOffset()
                BtnRectangleChanged(Me, New System.EventArgs)
                Me.Invalidate(_valueBtnRectangle)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Fill colour of the round knob, used only when no knob image is set.
    ''' </summary>
    Private _valueBtnColor As Color = Color.Red
    ''' <summary>
    ''' 填充色 若没有设置图片则起作用 涉及到的图标/圆形 都被认为是按钮
    ''' </summary>
    <DefaultValue(True)>
    <Category("Shape")>
    <Browsable(True)>
    <Description("Progress button color")>
    Public Property ValueBtnColor() As Color
        Get
            Return _valueBtnColor
        End Get
        Set(ByVal value As Color)
            _valueBtnColor = value
        End Set
    End Property

    Private _valueBtnImages As WELVALIX.Controls.ControlImage
    Public Property ValueBtnImages() As WELVALIX.Controls.ControlImage
        Get
            Return _valueBtnImages
        End Get
        Set(ByVal value As WELVALIX.Controls.ControlImage)
            ' Assigning Nothing leaves the last knob image on screen, because SetValueBtnImage
            ' then does nothing.
            If Not value Is _valueBtnImages Then
                _valueBtnImages = value
                If Not value Is Nothing Then
                    SetValueBtnImage()
                    AddHandler Me.EnabledChanged, AddressOf SetValueBtnImage
                End If
            End If
        End Set
    End Property

    Private _valueTemp As Integer

    Private Property ValueTemp() As Integer
        Get
            Return _valueTemp
        End Get
        Set(ByVal value As Integer)
            ' Same clamping as Value, so a drag past either end stops at the limit.
            If value > MaxValue Then value = MaxValue
            If value < MinValue Then value = MinValue

            _valueTemp = value
            ' The knob is repositioned and the whole control repainted, since the fill width
            ' changes too.
            Me.BtnRectangleChanged(Me, New System.EventArgs)
            Me.Invalidate()
        End Set
    End Property

#End Region

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Runs after the base, so the knob switches to its disabled image once Enabled has
        ' changed.
        SetValueBtnImage()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Layout is computed before the base raises Load, so Load handlers already see
        ' ProgressWidth and ProgressHeight.
        SetElementOffset()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If CanChangeProgressByMouse Then
            ' Set first, so the knob shows its pressed image and Value assignments stop moving
            ' ValueTemp during the drag.
            Me.IsMouseDown = True
            ' Maps the press onto the track, measured from its left inset. Example: offset 8,
            ' ProgressWidth 84, MaxValue 100, X 50 gives 50.
            Me.ValueTemp = CInt(Me.MaxValue * (e.X - Me._elementOffset_h) / Me.ProgressWidth)
            ' The anchor is recorded after clamping, so the drag continues from the clamped value.
            Me._mouseDownLocationX = e.X
            Me._mouseDownValue = Me.ValueTemp
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        Me.IsMouseEnter = True
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        Me.IsMouseEnter = False
        Me.IsMouseEnterForBtn = False
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)

        ' A non-negative GetKeyState result for the left button ends the drag through OnMouseUp,
        ' committing ValueTemp.
        If Me.IsMouseDown AndAlso ApiFunction.GetKeyState(ApiStruct.VirtualKeyCodes.LeftButton) > -1 Then
            OnMouseUp(e)
        End If

        If Not Me.IsMouseDown Then
            ' Hover test on the knob rectangle, with both edges counted as inside.
            If e.X < _valueBtnRectangle.X OrElse e.X > _valueBtnRectangle.X + _valueBtnRectangle.Width _
                OrElse e.Y < _valueBtnRectangle.Y OrElse e.Y > _valueBtnRectangle.Y + _valueBtnRectangle.Height Then
                Me.IsMouseEnterForBtn = False
            Else
                Me.IsMouseEnterForBtn = True
            End If
        Else
            ' Value shifts by the dragged share of the track from the anchor: MaxValue 100,
            ' ProgressWidth 84, anchor value 50 and 21 pixels right give 25 + 50 = 75, then
            ' clamped by ValueTemp.
            ValueTemp = CInt(Me.MaxValue * (e.X - Me._mouseDownLocationX) / Me.ProgressWidth + Me._mouseDownValue)
            If Me.AlwayChangeValue Then Me.Value = Me.ValueTemp
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.IsMouseDown Then
            Me.IsMouseDown = False
            ' DragValueChangedEvent is the event's implicit backing field in VB; checking it skips
            ' building the arguments when nobody listens.
            If Not Me.DragValueChangedEvent Is Nothing Then
                Dim e1 As New ProgressDragValueChangedEventArgs(Me.ValueTemp)
                ' Raised before Value is assigned, so handlers still read the old Value and find
                ' the dragged one in NewValue.
                RaiseEvent DragValueChanged(Me, e1)
            End If

            Me.Value = Me.ValueTemp
        End If

        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        ' When the repaint region is exactly the knob rectangle, the track is skipped and only the
        ' knob is redrawn.
        If Not _valueBtnRectangle.Equals(e.ClipRectangle) Then
            If Not Me.ProgressBackImage Is Nothing Then
                e.Graphics.DrawImage(Me.ProgressBackImage, Me._elementOffset_h, Me._elementOffset_v, ProgressWidth, ProgressHeight)
            Else
                Using backBrush As New SolidBrush(BackColor)
                    e.Graphics.FillRectangle(backBrush, Me._elementOffset_h, Me._elementOffset_v, ProgressWidth, ProgressHeight)
                End Using
            End If

            If ForeImage IsNot Nothing AndAlso ValueTemp <> 0 AndAlso MaxValue <> 0 Then
                ' A fill image narrower than the track is stretched into the filled part; a wider
                ' one is cropped from its left edge at 1:1, so the fill reveals the image rather
                ' than squashing it.
                If ForeImage.Width < ProgressWidth Then
                    e.Graphics.DrawImage(ForeImage, New Rectangle(Me._elementOffset_h, Me._elementOffset_v, (ProgressWidth * ValueTemp) \ MaxValue, ProgressHeight))
                Else
                    e.Graphics.DrawImage(ForeImage, New Rectangle(Me._elementOffset_h, Me._elementOffset_v, (ProgressWidth * ValueTemp) \ MaxValue, ProgressHeight), 0, 0, (ProgressWidth * ValueTemp) \ MaxValue, ForeImage.Height, GraphicsUnit.Pixel)
                End If
            Else
                Using foreBrush As New SolidBrush(ForeColor)
                    ' Fill width is ProgressWidth * ValueTemp \ MaxValue, e.g. 84 * 50 \ 100 = 42;
                    ' it is 0 when ValueTemp is 0.
                    e.Graphics.FillRectangle(foreBrush, Me._elementOffset_h, Me._elementOffset_v, (ProgressWidth * ValueTemp) \ MaxValue, ProgressHeight)
                End Using
            End If
        End If

        ' The knob is drawn only when enabled and either forced on or hovered.
        If Me.ShowProgressBtn AndAlso (Me.AlwayShowProgressBtn OrElse Me.IsMouseEnter) Then
            If Not ValueBtnImage Is Nothing Then
                e.Graphics.DrawImage(ValueBtnImage, _valueBtnRectangle)
            Else
                Using btnBrush As New SolidBrush(ValueBtnColor)
                    e.Graphics.FillEllipse(btnBrush, _valueBtnRectangle)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centres the knob on the end of the filled part, as in WELVALIXControls' PlayProgressBar. With
    ''' ProgressWidth 86, ValueTemp 50, MaxValue 100, offset 7 and a 14-wide image: 43 + 7 - 7 = 43.
    ''' With no image the knob is a Height x Height square.
    ''' </summary>
    Private Sub BtnRectangleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim center As Integer = (ProgressWidth * ValueTemp) \ MaxValue + Me._elementOffset_h
        If Not ValueBtnImage Is Nothing Then
            _valueBtnRectangle = New Rectangle(center - ValueBtnImage.Width \ 2, 0, ValueBtnImage.Width, ValueBtnImage.Height)
        Else
            ' Without an image the knob is a Height-sized square, matching the Height \ 2 inset
            ' from SetElementOffset: Height 14 and ValueTemp 0 give centre 7 and x 0.
            _valueBtnRectangle = New Rectangle(center - Me.Height \ 2, 0, Me.Height, Me.Height)
        End If
    End Sub

    Private Sub SetElementOffset()
        ' Insets keep a knob centred at either end inside the control: Width 100, Height 20, an
        ' 8-high track image and a 14-wide knob give insets 7 and 6, so ProgressWidth is 86 and
        ' ProgressHeight is 8.
        If (ShowProgressBtn) Then
            If (Me.ProgressBackImage IsNot Nothing) Then
                Me._elementOffset_v = (Me.Height - ProgressBackImage.Height) \ 2
            Else
                Me._elementOffset_v = (Me.Height - ProgressHeight) \ 2
            End If
            If (Me.ValueBtnImage IsNot Nothing) Then
                Me._elementOffset_h = Me.ValueBtnImage.Width \ 2
            Else
                Me._elementOffset_h = Me.Height \ 2
            End If
        Else
            Me._elementOffset_h = 0
            Me._elementOffset_v = 0
        End If
        ' Width is assigned before height, so the width shrink in ProgressWidth checks against the
        ' previous ProgressHeight.
        Me.ProgressWidth = Me.Width - Me._elementOffset_h * 2
        Me.ProgressHeight = Me.Height - Me._elementOffset_v * 2
    End Sub

    ''' <summary>
    ''' Disabled outranks pressed, pressed outranks knob hover, then default; nothing happens
    ''' without an image set.
    ''' </summary>
    Private Sub SetValueBtnImage()
        If (Me._valueBtnImages Is Nothing) Then
        ElseIf (Not Me.Enabled) Then
            Me.ValueBtnImage = Me.ValueBtnImages.Disabled
        ElseIf (Me.IsMouseDown) Then
            Me.ValueBtnImage = Me.ValueBtnImages.MouseDown
        ElseIf (Me.IsMouseEnterForBtn) Then
            Me.ValueBtnImage = Me.ValueBtnImages.MouseEnter
        Else
            Me.ValueBtnImage = Me.ValueBtnImages.Default
        End If
    End Sub

#Region "属性屏蔽"

    Private _value As Integer

    ''' <summary>
    ''' Hidden from the property grid, the editor and designer serialization; get and set pass
    ''' straight to the base.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property BackgroundImage() As System.Drawing.Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As System.Drawing.Image)
            MyBase.BackgroundImage = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Raised once per release of a drag, with the value the drag ended on.
    ''' </summary>
    <Browsable(True)>
    <Description("Progress Drag the current progress value change event")>
    Public Event DragValueChanged As DragValueChangedHandler
    ''' <summary>
    ''' Raised on every assignment to Value, including each move when AlwayChangeValue is set.
    ''' </summary>
    <Browsable(True)>
    <Description("Property value change event")>
    Public Event ValueChanged As EventHandler

    ''' <summary>
    ''' Carries the dragged value at release to DragValueChanged handlers.
    ''' </summary>
    Public Class ProgressDragValueChangedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal value As Integer)
            Me._newValue = value
        End Sub

        Public ReadOnly Property NewValue() As Integer
            Get
                Return _newValue
            End Get
        End Property

        Private _newValue As Integer
    End Class
    Public Delegate Sub DragValueChangedHandler(ByVal sender As System.Object, ByVal e As ProgressDragValueChangedEventArgs)
End Class
