' Turns a PictureBox into a clickable image button that swaps its displayed image as the mouse
' presses, releases, hovers and leaves, and as Enabled changes. The mouse and Enabled overrides
' flip the private down, up and hover flags and then choose an image from the shared ImageType
' holder, falling back to HoverImage or NormalImage when a state's own image is Nothing. The
' per-state image properties write into that same holder and show the new image at once only when
' the control is already in that state. IButtonControl lets a form treat the control as a button,
' and OnPaint draws Text centred over whatever image is showing.
Imports System.ComponentModel

Public Class ImageButtonS
    Inherits PictureBox
    Implements IButtonControl

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101

    ''' <summary>
    ''' Set on press and cleared on release. After any handler runs, down and up are never both
    ''' True.
    ''' </summary>
    Private down As Boolean
    ''' <summary>
    ''' True between MouseHover and MouseLeave. MouseHover fires only after the pointer rests, so a
    ''' quick pass over the control never sets it.
    ''' </summary>
    Private hover As Boolean
    Private isDefault As Boolean
    ''' <summary>
    ''' Set on release and cleared on the next press. Only the UpImage setter reads it.
    ''' </summary>
    Private up As Boolean

#Region "Public Properties"
    Private m_DialogResult As DialogResult


    ''' <summary>
    ''' Holds one image per visual state, and any of them may be Nothing. The handlers substitute
    ''' another image for a missing one, except OnEnabledChanged, which assigns whatever is stored.
    ''' </summary>
    Public Class ImageType
        Public Property DisableImage() As System.Drawing.Image
        Public Property DownImage() As System.Drawing.Image
        Public Property HoverImage() As System.Drawing.Image
        Public Property NormalImage() As System.Drawing.Image
        Public Property UpImage() As System.Drawing.Image
    End Class

    Private _backControlImage As New ImageType

    ''' <summary>
    ''' Must not be Nothing, because every image property and mouse handler dereferences it.
    ''' Replacing the holder does not change the shown image until the next state change.
    ''' </summary>
    Public Property BackControlImage() As ImageType
        Get
            Return Me._backControlImage
        End Get
        Set(ByVal value As ImageType)
            Me._backControlImage = value
        End Set
    End Property
    Private _buttonState As String

#Region "ButtonBase Properties"
    ' Hide the Image and BackgroundImage properties.
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property
    <Browsable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property BackgroundImageLayout() As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            MyBase.BackgroundImageLayout = value
        End Set
    End Property
    <Description("Controls what type of border the ImageButton should have.")> _
    Public Overloads Property BorderStyle() As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(value As BorderStyle)
            MyBase.BorderStyle = value
        End Set
    End Property

    Public Property ButtonState() As String
        Get
            Return Me._buttonState
        End Get
        Set(ByVal value As String)
            Me._buttonState = value
        End Set
    End Property
    Public Property DialogResult() As DialogResult Implements IButtonControl.DialogResult
        Get
            Return m_DialogResult
        End Get
        Set(ByVal value As DialogResult)
            m_DialogResult = value
        End Set
    End Property
    <Description("Image to show when the button is not in any other state."), Category("Appearance")> _
    Public Property DisabledImage() As Image
        Get
            Return Me.BackControlImage.DisableImage
        End Get
        Set(ByVal value As Image)
            ' The image appears immediately only while the control is disabled. Otherwise it waits
            ' for OnEnabledChanged.
            Me._backControlImage.DisableImage = value
            If Not Me.Enabled Then
                Image = value
            End If
        End Set
    End Property
    <Category("Appearance"), Description("Image to show when the button is depressed.")> _
    Public Property DownImage() As Image
        Get
            Return Me.BackControlImage.DownImage
        End Get
        Set(ByVal value As Image)
            Me._backControlImage.DownImage = value
            If Me.Enabled AndAlso down Then
                Image = value
            End If
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property ErrorImage() As Image
        Get
            Return MyBase.ErrorImage
        End Get
        Set(ByVal value As Image)
            MyBase.ErrorImage = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Description("The font used to display text in the control."), Browsable(True), Category("Appearance")> _
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Browsable(True), Category("Appearance"), Description("The fontColor used to display text in the control.")> _
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property
    <Description("Image to show when the button is hovered over."), Category("Appearance")> _
    Public Property HoverImage() As Image
        Get
            Return Me.BackControlImage.HoverImage
        End Get
        Set(ByVal value As Image)
            Me._backControlImage.HoverImage = value
            If Me.Enabled AndAlso hover Then
                Image = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The handlers below overwrite this on every state change, so setting it directly only lasts
    ''' until the next mouse or Enabled event.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Image() As Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal value As Image)
            MyBase.Image = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property ImageLocation() As String
        Get
            Return MyBase.ImageLocation
        End Get
        Set(ByVal value As String)
            MyBase.ImageLocation = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property InitialImage() As Image
        Get
            Return MyBase.InitialImage
        End Get
        Set(ByVal value As Image)
            MyBase.InitialImage = value
        End Set
    End Property

    ''' <summary>
    ''' A selected button (a tab) shows DownImage until it is cleared; clearing shows NormalImage.
    ''' A state without its image keeps the image shown.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return Me._selected
        End Get
        Set(ByVal value As Boolean)
            Me._selected = value
            ' Selected affects the image only here and in OnMouseLeave. OnMouseUp, OnMouseHover
            ' and OnEnabledChanged ignore it.
            Dim img As Image = If(value, BackControlImage.DownImage, BackControlImage.NormalImage)
            If Me.Enabled AndAlso img IsNot Nothing Then
                Image = img
            End If
        End Set
    End Property
    Private _selected As Boolean

    <Description("Image to show when the button is not in any other state."), Category("Appearance")> _
    Public Property NormalImage() As Image
        Get
            Return Me.BackControlImage.NormalImage
        End Get
        Set(ByVal value As Image)
            Me._backControlImage.NormalImage = value
            ' The up flag is not checked, so after a release this replaces a showing UpImage while
            ' the pointer is outside the control.
            If Me.Enabled AndAlso Not (hover OrElse down) Then
                Image = value
            End If
        End Set
    End Property
    <Description("Controls how the ImageButton will handle image placement and control sizing.")> _
    Public Overloads Property SizeMode() As PictureBoxSizeMode
        Get
            Return MyBase.SizeMode
        End Get
        Set(ByVal value As PictureBoxSizeMode)
            MyBase.SizeMode = value
        End Set
    End Property
    ' Show certain properties as browsable in the designer.
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), Browsable(True), Category("Appearance"), Description("The text associated with the control.")> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
    <Category("Appearance"), Description("Image to show when the button is depressed.")> _
    Public Property UpImage() As Image
        Get
            Return Me.BackControlImage.UpImage
        End Get
        Set(ByVal value As Image)
            Me._backControlImage.UpImage = value
            If Me.Enabled AndAlso up Then
                Image = value
            End If
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WaitOnLoad() As Boolean
        Get
            Return MyBase.WaitOnLoad
        End Get
        Set(ByVal value As Boolean)
            MyBase.WaitOnLoad = value
        End Set
    End Property
#End Region ' ButtonBase Properties
#End Region ' Public Properties

#Region "IButtonControl implementation"
    Public Sub PerformClick() Implements IButtonControl.PerformClick
        ' Raises Click through the base class directly, only while the button is enabled.
        If Enabled Then
            MyBase.OnClick(EventArgs.Empty)
        End If
    End Sub
#End Region ' IButtonControl implementation


#Region "Extra Event Overrides"
    ''' <summary>
    ''' The form calls this when the control becomes or stops being its default button. The flag is
    ''' only stored, and the look does not change.
    ''' </summary>
    Public Sub NotifyDefault(ByVal value As Boolean) Implements IButtonControl.NotifyDefault
        isDefault = value
    End Sub

    Protected Overloads Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)

        If (Enabled) Then
            ' Assigned without a Nothing check, so a control with no DisableImage shows no image
            ' while disabled.
            MyBase.Image = BackControlImage.NormalImage
        Else
            MyBase.Image = BackControlImage.DisableImage
        End If

        ' Forces a repaint so OnPaint redraws Text in the enabled or disabled colour.
        Invalidate()
    End Sub

    Protected Overloads Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If (Enabled) Then
            ' Focus comes first, so keyboard focus moves even when no DownImage is set.
            Me.Focus()

            ' Runs the release path first, so up and down are reset and UpImage shows whenever
            ' DownImage is Nothing. MouseUp subscribers also fire here, with the press's event
            ' args.
            OnMouseUp(e)
            ' The flags are set after the OnMouseUp call because that call sets down to False and
            ' up to True. Reversing the order would leave the button looking released.
            up = False
            down = True

            If BackControlImage.DownImage IsNot Nothing Then
                Image = BackControlImage.DownImage
            End If
        End If

        ' MouseDown subscribers run after the image has already changed.
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overloads Overrides Sub OnMouseHover(ByVal e As EventArgs)
        If (Enabled) Then
            hover = True

            If down Then
                ' The identity check skips reassigning an image that is already shown.
                If (BackControlImage.DownImage IsNot Nothing) AndAlso (Image IsNot BackControlImage.DownImage) Then
                    Image = BackControlImage.DownImage
                End If
            Else
                If BackControlImage.HoverImage IsNot Nothing Then
                    Image = BackControlImage.HoverImage
                Else
                    ' Without a HoverImage, a selected tab shows NormalImage while hovered.
                    ' OnMouseLeave then restores DownImage.
                    Image = BackControlImage.NormalImage
                End If
            End If
        End If

        MyBase.OnMouseHover(e)
    End Sub

    Protected Overloads Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        If (Enabled) Then
            hover = False
            ' Returns to NormalImage, even while pressed, or to DownImage while Selected. The down
            ' flag is left set, so a later hover shows DownImage again.
            Image = If(Selected AndAlso BackControlImage.DownImage IsNot Nothing, BackControlImage.DownImage, BackControlImage.NormalImage)
        End If

        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overloads Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If (Enabled) Then
            down = False
            up = True
            ' Falls back to HoverImage or NormalImage when no up image is given.
            If BackControlImage.UpImage IsNot Nothing Then
                Image = BackControlImage.UpImage
            ElseIf hover AndAlso BackControlImage.HoverImage IsNot Nothing Then
                Image = BackControlImage.HoverImage
            Else
                Image = BackControlImage.NormalImage
            End If
        End If

        MyBase.OnMouseUp(e)
    End Sub

    Protected Overloads Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)

        ' Nothing is drawn when Text is Nothing or empty, so an image-only button paints just the
        ' base PictureBox.
        If Not (String.IsNullOrEmpty(Text)) AndAlso (pe IsNot Nothing) AndAlso (Font IsNot Nothing) Then
            Dim fore As Color
            If Not (Enabled) Then
                ' A fixed colour replaces ForeColor while disabled, whatever ForeColor is set to.
                fore = Color.FromArgb(&HFF, &H7C, &H7A, &H7A)
            Else
                fore = ForeColor
            End If

            Dim sb As New SolidBrush(fore)
            Dim strSize As SizeF = pe.Graphics.MeasureString(Text, Font)
            ' Centres the text. Width uses integer division and the text size uses float division.
            ' For example, Width 101 and text width 40 give x = 50 − 20 = 30. Text wider than the
            ' control gets a negative x and is clipped on both sides, with no wrapping.
            Dim pos As New PointF((Me.Width \ 2S) - (strSize.Width / 2S), (Me.Height \ 2S) - (strSize.Height / 2S))

            pe.Graphics.DrawString(Text, Font, sb, pos)
            ' The brush is disposed only on this path. An exception in DrawString would skip the
            ' call.
            sb.Dispose()
        End If
    End Sub

    Protected Overloads Overrides Sub OnTextChanged(ByVal e As EventArgs)
        ' Refresh repaints synchronously, so the new Text is on screen before TextChanged
        ' subscribers run.
        Me.Refresh()

        MyBase.OnTextChanged(e)
    End Sub
#End Region ' Extra Event Overrides
End Class

''' <summary>
''' The name AVCHDConverter's designers give ImageButtonS: the same class (its nested ImageType included).
''' </summary>
Public Class WELVALIXImageButton
    Inherits ImageButtonS
End Class
