' A clickable user control whose background image follows its state, with its text drawn centred
' on top. The mouse overrides, the Enabled change and the Selected change each call
' SetBackgroudImage. That method picks one image from the ControlImage held in ButtonBackground,
' checking disabled, selected, pressed, hovered and then default, and assigns the image only when
' it differs from the current one. When UseSelected is on, a click sets Selected, which raises
' SelectedChanged only on a real change. Changes inside the ControlImage reach the control through
' its PropertyChanged event.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

''' <summary>
''' Click is the event the designer wires when the control is double-clicked.
''' </summary>
<DefaultEvent("Click")>
Public Class ImageButton
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
        ' Assigning through the property rather than the field wires PropertyChanged and runs the
        ' first image refresh; refreshes triggered earlier, during InitializeComponent, stop at
        ' the null guard in SetBackgroudImage.
        ButtonBackground = New WELVALIX.Controls.ControlImage
        Me.DoubleBuffered = True
    End Sub

    Private _buttonBackground As WELVALIX.Controls.ControlImage

    ''' <summary>
    ''' The image is swapped before the base raises EnabledChanged, so handlers already see the
    ''' disabled or re-enabled image.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        SetBackgroudImage()
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A click only ever sets Selected; it is cleared only when code assigns Selected = False.
        If UseSelected Then
            Me.Selected = True
        End If
        MyBase.OnMouseClick(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.IsMouseDown = True
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        Me.IsMouseEnter = True
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        Me.IsMouseEnter = False
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.IsMouseDown = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base paints the background, including BackgroundImage, so the text drawn next lands
        ' on top of the state image.
        MyBase.OnPaint(e)
        PaintText(e)
    End Sub

    Protected Sub OnSelectedChanged(ByVal e As EventArgs)
        SetBackgroudImage()
        RaiseEvent SelectedChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Centres Text in the client area but never closer than Padding plus 3 pixels to the left or
    ''' top edge: a 100-wide control with 40-wide text gives x 30, while 120-wide text would give
    ''' -10 and is moved to Padding.Left + 3, so overflow runs off the right or bottom.
    ''' </summary>
    Private Sub PaintText(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim size As SizeF = e.Graphics.MeasureString(Me.Text, Me.Font)
        Dim point_x As Single = (Me.Width - size.Width) / 2
        Dim point_y As Single = (Me.Height - size.Height) / 2
        If point_x < Me.Padding.Left + 3 Then
            point_x = Me.Padding.Left + 3
        End If
        If point_y < Me.Padding.Top + 3 Then
            point_y = Me.Padding.Top + 3
        End If
        Using brush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(Me.Text, Me.Font, brush, New PointF(point_x, point_y))
        End Using
    End Sub

    Private Sub SetBackgroudImage()
        ' Returns early while no image set is attached, leaving whatever BackgroundImage is
        ' already shown.
        If ButtonBackground Is Nothing Then
            Return
        End If

        ' Disabled outranks every other state and Selected outranks press and hover, so a selected
        ' button keeps its selected image while the mouse moves over it.
        If Not Me.Enabled Then
            SetBackgroudImage(ButtonBackground.Disabled)
        ElseIf Me.Selected Then
            SetBackgroudImage(ButtonBackground.Selected)
        ElseIf IsMouseDown Then
            SetBackgroudImage(ButtonBackground.MouseDown)
        ElseIf IsMouseEnter Then
            SetBackgroudImage(ButtonBackground.MouseEnter)
        Else
            SetBackgroudImage(ButtonBackground.Default)
        End If
    End Sub

    Private Sub SetBackgroudImage(ByVal image As Image)
        ' Reference comparison skips reassigning the same image on every mouse event.
        If Not (image Is Me.BackgroundImage) Then
            Me.BackgroundImage = image
        End If
    End Sub

    Private _isMouseDown As Boolean
    ''' <summary>
    ''' The setter refreshes unconditionally, so each down, up, enter and leave recomputes the
    ''' image.
    ''' </summary>
    Private Property IsMouseDown() As Boolean
        Get
            Return _isMouseDown
        End Get
        Set(ByVal value As Boolean)
            _isMouseDown = value
            SetBackgroudImage()
        End Set
    End Property

    Private _isMouseEnter As Boolean
    Private Property IsMouseEnter() As Boolean
        Get
            Return _isMouseEnter
        End Get
        Set(ByVal value As Boolean)
            _isMouseEnter = value
            SetBackgroudImage()
        End Set
    End Property

    Private _selected As Boolean
    <Category("Status")>
    <DefaultValue(False)>
    <Description("Whether the control is selected")>
    <Browsable(True)>
    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            ' SelectedChanged and the image refresh happen only on an actual change of value.
            If Not _selected = value Then
                _selected = value
                OnSelectedChanged(New EventArgs)
            End If
        End Set

    End Property
    Public Event SelectedChanged As EventHandler

    <Category("Exterior")>
    <Description("The text to be displayed on the control")>
    <DefaultValue("")>
    <Browsable(True)>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False; when True, OnMouseClick latches Selected on.
    ''' </summary>
    <Category("Status")>
    <DefaultValue(False)>
    <Description("Selected state is enabled")>
    <Browsable(True)>
    Public Property UseSelected() As Boolean

    ''' <summary>
    ''' Hidden from designer serialization, so the instance created in the constructor is the one in
    ''' use unless code assigns another at runtime; Nothing is accepted and leaves the current image
    ''' in place.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ButtonBackground() As WELVALIX.Controls.ControlImage
        Get
            Return _buttonBackground
        End Get

        Set(ByVal value As WELVALIX.Controls.ControlImage)
            _buttonBackground = value
            SetBackgroudImage()
            If _buttonBackground IsNot Nothing Then
                ' Every PropertyChanged raised by the attached ControlImage reselects the
                ' background, so edits to its images show without resetting the property.
                AddHandler _buttonBackground.PropertyChanged, Sub(sender, e) SetBackgroudImage()
            End If
        End Set
    End Property
End Class
