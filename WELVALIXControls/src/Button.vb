' Draws a clickable user control whose background image is picked from a ControlImage by state
' (disabled, selected, pressed, hovered or default), with optional centred text and an optional
' thumbnail image near its left edge. The constructor subscribes the control to its own change
' events, so any change to text, font, size, thumbnail, thumbnail visibility or CanMoveText reruns
' UpdateTextPoint, which caches the clipped string and its position for PaintText. The mouse and
' Enabled overrides set the private IsMouseDown and IsMouseEnter flags, whose setters re-pick the
' background through SetBackgroudImage, as do Selected and the ButtonBackground's own
' PropertyChanged. OnPaint draws the base control, then the text, then the thumbnail over it.
Imports System.ComponentModel
Imports WELVALIX.Controls.Configuration


<DefaultEvent("Click")> _
Partial Public Class Button
    Inherits System.Windows.Forms.UserControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._thumbnails_x = 1 + 6
        Me._thumbnails_y = 1
        Me._thumbnails_h = Me.Height - 2
        Me._thumbnails_w = Me._thumbnails_h

        ' The brush is kept as a field so PaintText does not allocate one per paint; it is
        ' replaced on ForeColorChanged and disposed on Disposed.
        Me._textBrush = New SolidBrush(MyBase.ForeColor)
        ' Assigning through the property rather than the field runs its setter, which hooks
        ' PropertyChanged on the new ControlImage and picks an initial background.
        ButtonBackground = New ControlImage

        ' The control listens to its own events, so derived classes that override the On...
        ' raisers must still call the base method or these updates stop.
        AddHandler Me.ForeColorChanged, AddressOf Button_ForeColorChanged
        AddHandler Me.SelectedChanged, AddressOf Button_SelectedChanged
        AddHandler Me.CanMoveTextChanged, AddressOf Button_CanMoveTextChanged
        AddHandler Me.ThumbnailsChanged, AddressOf Button_ThumbnailsChanged
        AddHandler Me.ShowThumbnailsChanged, AddressOf Button_ShowThumbnailsChanged
        AddHandler Me.TextChanged, AddressOf Button_TextChanged
        AddHandler Me.SizeChanged, AddressOf Button_SizeChanged
        AddHandler Me.FontChanged, AddressOf Button_FontChanged
        AddHandler Me.Disposed, AddressOf Button_Disposed

    End Sub

#Region "Property"
    ''' <summary>
    '''     Selected state is enabled
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    <Description("Selected state is enabled")> _
    <Category("Status")> _
    <Browsable(True)> _
    Public Property CanSelected As Boolean
    Private _canMoveText As Boolean = True

    ''' <summary>
    '''     Whether to display text
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    <Description("Whether to display text")> _
    <Category("Status")> _
    <Browsable(True)> _
    Public Property ShowText As Boolean

    ''' <summary>
    '''     Whether the control is selected
    ''' </summary>
    ''' <value></value>
    ''' <returns>The control is selected whether to return is True state</returns>
    ''' <remarks></remarks>
    <DefaultValue(False)> _
    <Description("Whether the control is selected")> _
    <Category("Status")> _
    <Browsable(True)> _
    Public Property Selected() As Boolean
        Get
            Return Me._selected
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change raises SelectedChanged, so setting the same value again does not
            ' re-pick the background.
            If Me._selected <> value Then
                Me._selected = value
                Me.OnSelectedChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    Private _selected As Boolean = False
    <Description("The text to be displayed on the control")> _
    <Browsable(True)> _
    <Category("Status")> _
    <DefaultValue("")> _
    Public Overloads Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Event CanMoveTextChanged As EventHandler
    Private Sub Button_CanMoveTextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
    Public Event SelectedChanged As EventHandler

    Public Event ShowThumbnailsChanged As EventHandler
    Public Event ThumbnailsChanged As EventHandler
#End Region

#Region "Event process"
    Private Sub Button_SelectedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetBackgroudImage()
    End Sub
    Private Sub Button_ShowThumbnailsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
    Private Sub Button_ThumbnailsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
    Private Sub Button_FontChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
    Private Sub Button_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
    Private Sub Button_ForeColorChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The new brush is stored before the old one is disposed, so _textBrush never refers to a
        ' disposed brush.
        Dim oldBrush As Brush = Me._textBrush
        Me._textBrush = New SolidBrush(MyBase.ForeColor)
        If oldBrush IsNot Nothing Then oldBrush.Dispose()
    End Sub
    Private Sub Button_Disposed(ByVal sender As Object, ByVal e As EventArgs)
        If Me._textBrush IsNot Nothing Then Me._textBrush.Dispose()
    End Sub
    Private Sub Button_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.UpdateTextPoint()
    End Sub
#End Region

#Region "Paint"
    Private _downPix As Integer
    Private _drawText As String
    Private _textBrush As Brush
    Private _textPoint As PointF
    Private _thumbnails_h As Integer
    Private _thumbnails_w As Integer
    Private _thumbnails_x As Integer
    Private _thumbnails_y As Integer
    Private Sub PaintText(ByVal g As Graphics)
        ' Both checks look at the current Text, but the string drawn is the cached _drawText,
        ' which UpdateTextPoint may have shortened with "...".
        If Not Me.ShowText OrElse String.IsNullOrEmpty(Me.Text) Then
            Return
        End If

        g.DrawString(Me._drawText, Me.Font, Me._textBrush, Me._textPoint)
    End Sub
    ''' <summary>
    ''' Centres the text in the control or, with a thumbnail shown and CanMoveText set, in the room
    ''' right of the thumbnail. Text wider than its room is cut to fit with "..." after it.
    ''' </summary>
    Private Sub UpdateTextPoint()
        Dim left As Integer = 0
        ' The text is only shifted right when all three hold; otherwise it is centred across the
        ' whole width even if a thumbnail is drawn.
        If Me.CanMoveText AndAlso Me.ShowThumbnails AndAlso Me.Thumbnails IsNot Nothing Then
            left = Me._thumbnails_x + Me._thumbnails_w
        End If
        ' Worked example: Width 100, Height 24, thumbnail shown with CanMoveText, so left = 7 + 22
        ' = 29 and room = 71; a string 40 pixels wide and 16 high goes to x = 29 + (71 - 40) / 2 =
        ' 44.5, y = (24 - 16) / 2 = 4.
        Dim room As Integer = Me.Width - left
        Dim text As String = If(Me.Text, String.Empty)
        Using g As Graphics = Me.CreateGraphics()
            ' Characters are dropped from the end one at a time until the shortened text plus
            ' "..." fits; if nothing fits, the loop empties the text and only "..." is left, which
            ' may itself be wider than the room.
            If text <> "" AndAlso g.MeasureString(text, Me.Font).Width > room Then
                Do While text <> "" AndAlso g.MeasureString(text & "...", Me.Font).Width > room
                    text = text.Remove(text.Length - 1)
                Loop
                text &= "..."
            End If
            Dim size As SizeF = g.MeasureString(text, Me.Font)
            Me._drawText = text
            ' When the text is wider than the room, size.Width exceeds room and the x offset goes
            ' negative relative to left.
            Me._textPoint = New PointF(left + (room - size.Width) / 2, (Me.Height - size.Height) / 2)
        End Using
        ' Invalidate makes the new cached text and position show up on the next paint.
        Me.Invalidate()
    End Sub
    Private Sub PaintThumbnails(ByVal g As Graphics)
        If Not Me.ShowThumbnails OrElse Me.Thumbnails Is Nothing Then
            Return
        End If

        Dim rect As Rectangle
        ' Pressing the button moves the thumbnail down one pixel, because the IsMouseDown setter
        ' changes _thumbnails_y, which ThumbnailsRectangle reads.
        If Me.IsMouseDown Then
            rect = New Rectangle(Me.ThumbnailsRectangle.X, Me.ThumbnailsRectangle.Y + Me._downPix, Me.ThumbnailsRectangle.Width, Me.ThumbnailsRectangle.Height)
        Else
            rect = Me.ThumbnailsRectangle
        End If
        g.DrawImage(Me.Thumbnails, Me.ThumbnailsRectangle)
    End Sub
    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A click can only set Selected to True here; turning it back off is left to code that
        ' sets the property.
        If Me.CanSelected Then
            Me.Selected = True
        End If
        MyBase.OnMouseClick(e)
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        Me.IsMouseDown = True
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        Me.IsMouseEnter = True
        MyBase.OnMouseEnter(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        ' Leaving clears the pressed state as well as the hover state, so dragging off the control
        ' while pressed restores the normal look and thumbnail position.
        Me.IsMouseDown = False
        Me.IsMouseEnter = Me.IsMouseDown
        MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        Me.IsMouseDown = False
        MyBase.OnMouseUp(e)
    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' A disabled control drops its pressed and hover flags; SetBackgroudImage is still called
        ' afterwards so re-enabling also refreshes the image.
        If Not Me.Enabled Then
            Me.IsMouseDown = False
            Me.IsMouseEnter = Me.IsMouseDown
        End If
        Me.SetBackgroudImage()
        MyBase.OnEnabledChanged(e)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Text is painted before the thumbnail, so where they overlap the thumbnail is drawn on
        ' top.
        MyBase.OnPaint(e)
        Me.PaintText(e.Graphics)
        Me.PaintThumbnails(e.Graphics)

    End Sub
#End Region

#Region "Constructor Grammar"
    ''' <summary>
    ''' Raising the event runs Button_CanMoveTextChanged, which recomputes the text position.
    ''' </summary>
    Protected Overridable Sub OnCanMoveTextChanged(ByVal e As EventArgs)
        RaiseEvent CanMoveTextChanged(Me, e)
    End Sub
    Protected Overridable Sub OnSelectedChanged(ByVal e As EventArgs)
        RaiseEvent SelectedChanged(Me, e)
    End Sub
    Protected Overridable Sub OnShowThumbnailsChanged(ByVal e As EventArgs)
        RaiseEvent ShowThumbnailsChanged(Me, e)
    End Sub
    Protected Overridable Sub OnThumbnailsChanged(ByVal e As EventArgs)
        RaiseEvent ThumbnailsChanged(Me, e)
    End Sub
#End Region
    Private Sub SetBackgroudImage()
        ' The states are checked in priority order: disabled beats selected, selected beats
        ' pressed, pressed beats hovered, and the default image is used only when none apply. With
        ' no ButtonBackground set, the current background is left as it is.
        If Me.ButtonBackground IsNot Nothing Then
            If Not Me.Enabled Then
                Me.SetBackgroudImage(Me.ButtonBackground.Disabled)
            ElseIf Me.Selected Then
                Me.SetBackgroudImage(Me.ButtonBackground.Selected)
            ElseIf Me.IsMouseDown Then
                Me.SetBackgroudImage(Me.ButtonBackground.MouseDown)
            ElseIf Me.IsMouseEnter Then
                Me.SetBackgroudImage(Me.ButtonBackground.MouseEnter)
            Else
                Me.SetBackgroudImage(Me.ButtonBackground.Default)
            End If
        End If
    End Sub
    Private Sub SetBackgroudImage(ByVal image As Image)
        ' Comparing references skips the assignment when the same image object is already the
        ' background.
        If image IsNot Me.BackgroundImage Then
            Me.BackgroundImage = image
        End If
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ButtonBackground As ControlImage
        Set(ByVal value As ControlImage)
            ' The background is re-picked right away so a newly assigned ControlImage takes effect
            ' without waiting for a state change.
            Me._buttonBackground = value
            Me.SetBackgroudImage()
            If Me._buttonBackground IsNot Nothing Then
                ' Each non-null ControlImage assigned gets its own handler, so editing one of its
                ' images later re-picks the background.
                AddHandler Me._buttonBackground.PropertyChanged, Sub(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
                                                                     Me.SetBackgroudImage()
                                                                 End Sub
            End If

        End Set
        Get
            Return Me._buttonBackground
        End Get
    End Property
    Private _buttonBackground As ControlImage
    Private _isMouseEnter As Boolean
    Private Property IsMouseEnter As Boolean
        Get
            Return Me._isMouseEnter
        End Get
        Set(ByVal value As Boolean)
            Me._isMouseEnter = value
            Me.SetBackgroudImage()
        End Set
    End Property
    Private _isMouseDown As Boolean
    Private Property IsMouseDown As Boolean
        Get
            Return Me._isMouseDown
        End Get
        Set(ByVal value As Boolean)
            ' The thumbnail offset changes only on a real transition, so repeated writes of the
            ' same value cannot push _thumbnails_y more than one pixel from its resting value of
            ' 1.
            If Me._isMouseDown <> value Then
                Me._thumbnails_y += If(value, 1, -1)
            End If

            Me._isMouseDown = value
            Me.SetBackgroudImage()
        End Set
    End Property
    Public Property CanMoveText As Boolean
        Get
            Return Me._canMoveText
        End Get
        Set(ByVal value As Boolean)
            If Me._canMoveText <> value Then
                Me._canMoveText = value
                Me.OnCanMoveTextChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Overloads exposes the base DoubleBuffered setting under a public name, since the inherited
    ''' property is protected.
    ''' </summary>
    Public Overloads Property DoubleBufferEnabled As Boolean
        Get
            Return MyBase.DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            MyBase.DoubleBuffered = value
        End Set
    End Property
    Public Property ShowThumbnails As Boolean
        Get
            Return Me._showThumbnails
        End Get
        Set(ByVal value As Boolean)
            ' Like Selected and CanMoveText, the change event fires only when the value actually
            ' differs.
            If Me._showThumbnails <> value Then
                Me._showThumbnails = value
                Me.OnShowThumbnailsChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    Private _showThumbnails As Boolean
    Public Property Thumbnails As Image
        Get
            Return Me._thumbnails
        End Get
        Set(ByVal value As Image)
            ' Reference comparison means assigning a different Image object with the same pixels
            ' still raises ThumbnailsChanged and moves the text.
            If Me._thumbnails IsNot value Then
                Me._thumbnails = value
                Me.OnThumbnailsChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    Private _thumbnails As Image
    Public ReadOnly Property ThumbnailsRectangle As Rectangle
        Get
            ' A new rectangle is built on each read from the four thumbnail fields, so it reflects
            ' the current pressed offset in _thumbnails_y.
            Dim rect As Rectangle = New Rectangle(Me._thumbnails_x, Me._thumbnails_y, Me._thumbnails_w, Me._thumbnails_h)
            Return rect
        End Get
    End Property
End Class
