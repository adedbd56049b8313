' Image-skinned button control that paints a background image chosen by mouse, enabled, selected
' and toggle state, then an optional icon and an optional caption over it. Images come in two sets
' held in BtnBmp structures. The set fed by ButtonBackground and the Mou* properties is the
' default. The set fed by ButtonBackgroundB and the Mou*B properties replaces it for the normal,
' pressed and hovered states while BtnState is True. Mouse and enable handlers record the current
' state in MouseEn (1 normal, 2 pressed, 4 hovered, 5 disabled) and invalidate, and the Paint
' handler reads MouseEn with Enabled, Selected and BtnState to choose what to draw. The child
' label Label1 is centred or placed beside the icon and can be hidden through LabHint, separately
' from the caption that Paint draws itself.
<System.ComponentModel.DefaultEvent("Click")> _
Partial Public Class ImageButton
    Inherits UserControl
    Public Sub New()
        MyBase.New()
        ' _SetTip is assigned before InitializeComponent so the tooltip registered at the end of
        ' the constructor receives an empty string rather than Nothing.
        Me._SetTip = String.Empty

        InitializeComponent()

        ' The label starts with the control's name as text and is centred with integer division,
        ' e.g. Height 30 and label height 13 give Top (30-13)\2 = 8.
        Label1.Text = MyBase.Name
        Label1.Top = (MyBase.Height - Label1.Height) \ 2
        Label1.Left = ((MyBase.Width - Label1.Width) \ 2)


        toolTip1.UseAnimation = True

        toolTip1.SetToolTip(Me, _SetTip)
    End Sub

#Region "Declare variables"
    ''' <summary>
    ''' Alternate image set, filled through the Mou*B properties and used by Paint while BtnState is
    ''' True.
    ''' </summary>
    Private MBtnBmp As BtnBmp
    ''' <summary>
    ''' Default image set, filled through the Mou* properties; its Disabled image is the only one
    ''' Paint uses when the control is disabled.
    ''' </summary>
    Private RBtnBmp As BtnBmp
    Private _buttonBackground As ControlImage
    Private _buttonBackgroundB As ControlImage
    Private _buttonIcon As Bitmap
    Private _selected As Boolean
    Private privateSelectedImage As Image
    Private _ShowCaption As Boolean
    Private _showIcon As Boolean
    Private _SetCaption As String
    Private _SetTip As String
    Private _SetLabHint As Boolean
    Private _textMove As Boolean = True
    Private _BtnState As Boolean
    ''' <summary>
    ''' When True, each click flips _BtnState, turning the control into a toggle button that swaps
    ''' image sets.
    ''' </summary>
    Private _BtnType As Boolean
    ''' <summary>
    ''' Visual state read by Paint: 1 normal, 2 pressed, 4 hovered, 5 disabled; it starts at 1 so
    ''' the first paint uses the normal image.
    ''' </summary>
    Private MouseEn As Integer = 1

#End Region

#Region "Property"

#Region "Browsable Group Background"
    Public Property ButtonBackground() As ControlImage
        Get
            Return _buttonBackground
        End Get
        Set(ByVal value As ControlImage)
            _buttonBackground = value
            If _buttonBackground IsNot Nothing Then
                ' Only PropertyChanged notifications raised after this assignment are copied into
                ' the image properties; images already on the ControlImage are not read here, and
                ' property names other than the five listed are ignored.
                AddHandler _buttonBackground.PropertyChanged, _
                    Function(sender, e)
                        Select Case e.PropertyName
                            Case "Default"
                                MouNormal = _buttonBackground.Default
                            Case "MouseEnter"
                                MouMouseOn = _buttonBackground.MouseEnter
                            Case "MouseDown"
                                MouMouseDown = _buttonBackground.MouseDown
                            Case "Disabled"
                                MouDisabled = _buttonBackground.Disabled
                            Case "Selected"
                                SelectedImage = _buttonBackground.Selected
                        End Select
                        Return Nothing 'Just to fake the VB compile out for returning a value
                    End Function
            End If
        End Set
    End Property
#End Region

#Region "BrowseableB Group Background"
    Public Property ButtonBackgroundB() As ControlImage
        Get
            Return _buttonBackgroundB
        End Get
        Set(ByVal value As ControlImage)
            _buttonBackgroundB = value
            If _buttonBackgroundB IsNot Nothing Then
                ' Same routing as ButtonBackground but into the alternate set; there is no
                ' "Selected" case, so a Selected change on this object has no effect.
                AddHandler _buttonBackgroundB.PropertyChanged, _
                    Function(sender, e)
                        Select Case e.PropertyName
                            Case "Default"
                                MouNormalB = _buttonBackgroundB.Default
                            Case "MouseEnter"
                                MouMouseOnB = _buttonBackgroundB.MouseEnter
                            Case "MouseDown"
                                MouMouseDownB = _buttonBackgroundB.MouseDown
                            Case "Disabled"
                                MouDisabledB = _buttonBackgroundB.Disabled

                        End Select
                        Return Nothing 'Just to fake the VB compile out for returning a value
                    End Function
            End If

        End Set
    End Property
#End Region

#Region "Browseable group Background Image"

    Public Property MouNormal() As Image
        Get
            ' BtnBmp is a structure held in a field, so reading and assigning its members here
            ' works on the stored value in place rather than on a copy.
            Return RBtnBmp.Normal
        End Get
        Set(ByVal value As Image)
            RBtnBmp.Normal = value
            ' Setting the normal image resets the state to normal and repaints child controls too,
            ' so the new image shows at once; the other image setters do not repaint.
            MouseEn = 1
            Invalidate(True)
        End Set
    End Property
    Public Property MouNormalB() As Image
        Get
            Return MBtnBmp.Normal
        End Get
        Set(ByVal value As Image)
            MBtnBmp.Normal = value
            MouseEn = 1
            Invalidate(True)
        End Set
    End Property

    Public Property MouMouseDown() As Image
        Get
            Return RBtnBmp.MouseDown
        End Get
        Set(ByVal value As Image)
            ' No repaint here; a new pressed image appears at the next paint caused by a mouse
            ' event.
            RBtnBmp.MouseDown = value
        End Set
    End Property

    Public Property MouMouseDownB() As Image
        Get
            Return MBtnBmp.MouseDown
        End Get
        Set(ByVal value As Image)
            MBtnBmp.MouseDown = value
        End Set
    End Property

    Public Property MouMouseOn() As Image
        Get
            Return RBtnBmp.MouseOn
        End Get
        Set(ByVal value As Image)
            RBtnBmp.MouseOn = value
        End Set
    End Property

    Public Property MouMouseOnB() As Image
        Get
            Return MBtnBmp.MouseOn
        End Get
        Set(ByVal value As Image)
            MBtnBmp.MouseOn = value
        End Set
    End Property

    Public Property MouDisabled() As Image
        Get
            Return RBtnBmp.Disabled
        End Get
        Set(ByVal value As Image)
            RBtnBmp.Disabled = value
        End Set
    End Property

    Public Property MouDisabledB() As Image
        Get
            Return MBtnBmp.Disabled
        End Get
        Set(ByVal value As Image)
            MBtnBmp.Disabled = value
        End Set
    End Property
#End Region

#Region "Browseable group Background Sting"

    ''' <summary>
    ''' 获取或设置控件的标题
    ''' </summary>
    Public Property Caption() As String
        Get
            Return _SetCaption
        End Get
        Set(ByVal value As String)
            ' The caption is stored for Paint and also copied to Label1; Refresh repaints
            ' synchronously instead of waiting for the message queue.
            _SetCaption = value
            label1.Text = _SetCaption
            Me.Refresh()
        End Set
    End Property

    Public Property SetTip() As String
        Get
            Return _SetTip
        End Get
        Set(ByVal value As String)
            _SetTip = value
            ' The tip is registered again on every change, and MouseEnter registers the current
            ' text once more before showing it.
            toolTip1.SetToolTip(Me, _SetTip)
        End Set
    End Property
#End Region

#Region "Browseable group Show Controls"

    Public Property Selected() As Boolean
        Get
            Return _selected
        End Get
        Set(ByVal value As Boolean)
            ' Invalidate only on a real change, so assigning the same value causes no repaint.
            If _selected <> value Then
                _selected = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property SelectedImage() As Image
        Get
            Return privateSelectedImage
        End Get
        Set(ByVal value As Image)
            ' No repaint here; the image is used the next time Paint runs while Selected is True
            ' and the control is enabled.
            privateSelectedImage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的标题是否显示
    ''' </summary>
    Public Property ShowCaption() As Boolean
        Get
            Return _ShowCaption
        End Get
        Set(ByVal value As Boolean)
            _ShowCaption = value
            ' The caption is drawn in Paint, so only a repaint is needed here.
            Me.Invalidate()
        End Set
    End Property

    Public Property ShowIcon() As Boolean
        Get
            Return _showIcon
        End Get
        Set(ByVal value As Boolean)
            _showIcon = value
            ' With an icon the label moves to 3 + icon width + 2 pixels from the left, e.g. a
            ' 16-pixel icon gives Left 21; ButtonIcon's setter does not move the label, so the
            ' icon must be assigned before ShowIcon is set.
            If value AndAlso ButtonIcon IsNot Nothing Then
                Label1.Top = (MyBase.Height - Label1.Height) \ 2
                Label1.Left = (3 + ButtonIcon.Width + 2)
            Else
                Label1.Top = (MyBase.Height - Label1.Height) \ 2
                Label1.Left = ((MyBase.Width - Label1.Width) \ 2)
            End If
        End Set
    End Property


    Public Property LabHint() As Boolean
        Get
            Return _SetLabHint
        End Get
        Set(ByVal value As Boolean)
            _SetLabHint = value
            ' This hides only the child label; the caption drawn by Paint is governed by
            ' ShowCaption.
            label1.Visible = Not _SetLabHint
        End Set
    End Property
#End Region

#Region "Othe branch tag browseable"

    ''' <summary>
    ''' 获取或设置控件中文字的图标
    ''' </summary>
    Public Property ButtonIcon() As Bitmap
        Get
            Return _buttonIcon
        End Get
        Set(ByVal value As Bitmap)
            ' No repaint or label move happens here; see ShowIcon for the required order.
            _buttonIcon = value
        End Set
    End Property

    Public Property TextMove() As Boolean
        Get
            Return _textMove
        End Get
        Set(ByVal value As Boolean)
            ' Read by Paint: when True, the caption drops 2 pixels while the button is pressed and
            ' enabled.
            _textMove = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置标上按钮的状态
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    Public Property BtnState() As Boolean
        Get
            Return _BtnState
        End Get
        Set(ByVal value As Boolean)
            _BtnState = value
            ' Repaint so the background switches between the two image sets.
            Invalidate()
        End Set
    End Property

    <System.ComponentModel.DefaultValue(False)> _
    Public Property BtnType() As Boolean
        Get
            Return _BtnType
        End Get
        Set(ByVal value As Boolean)
            _BtnType = value
        End Set
    End Property
#End Region


#End Region

    ''' <summary>
    ''' One image per visual state; any member may be Nothing, in which case Paint skips drawing
    ''' that background.
    ''' </summary>
    Private Structure BtnBmp
        Public Normal As Image
        Public MouseDown As Image
        Public MouseOn As Image
        Public Disabled As Image
    End Structure

#Region "Event process"

    Private Sub button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.Width = 200
        MyBase.Height = 200
    End Sub

    Private Sub UserControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' No mouse-up handler exists, so the pressed state stays until Click, MouseEnter,
        ' MouseLeave or the MouNormal setter changes MouseEn.
        MouseEn = 2
        Invalidate(True)
    End Sub

    ''' <summary>
    ''' Also bound to label1's MouseEnter so the hover state holds while the pointer is over the
    ''' child label.
    ''' </summary>
    Private Sub UserControl1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter, label1.MouseEnter
        MouseEn = 4
        ' The tooltip is active only while hovered; MouseLeave deactivates it.
        toolTip1.Active = True
        toolTip1.SetToolTip(Me, _SetTip)
        Invalidate(True)
    End Sub

    Private Sub UserControl1_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' State and repaint change only when the matching image exists; otherwise MouseEn keeps
        ' its previous value. Paint decides on disabled drawing from Enabled, not from MouseEn =
        ' 5.
        If Enabled Then
            If RBtnBmp.Normal IsNot Nothing Then
                MouseEn = 1
                Refresh()
            End If
        Else
            If RBtnBmp.Disabled IsNot Nothing Then
                MouseEn = 5
                Refresh()
            End If
        End If
    End Sub

    Private Sub UserControl1_Load_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Label text set through Caption before Load is replaced here by the control's name; the
        ' caption Paint draws is unaffected.
        Label1.Text = MyBase.Name
    End Sub

    Private Sub UserControl1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave, label1.MouseLeave
        ' Also bound to label1's MouseLeave, mirroring the MouseEnter binding.
        MouseEn = 1
        toolTip1.Active = False
        Invalidate(True)
    End Sub

    Private Sub UserControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The background goes through an off-screen bitmap of the client size, while the icon and
        ' caption are drawn straight onto the control's Graphics, so they sit on top of the
        ' background.
        Dim g As Graphics = e.Graphics
        Dim w As Integer = MyBase.ClientRectangle.Width
        Dim h As Graphics
        Dim bmp As Bitmap = New Bitmap(w, MyBase.ClientRectangle.Height)
        h = Graphics.FromImage(bmp)

        'Drawing Background
        If Not Enabled Then
            ' When disabled with no disabled image, no background is drawn and the control's own
            ' background shows through.
            If RBtnBmp.Disabled IsNot Nothing Then
                h.DrawImage(RBtnBmp.Disabled, 0, 0)
                g.DrawImage(bmp, 0, 0)
            End If
        ElseIf (Selected AndAlso SelectedImage IsNot Nothing) Then
            ' A selected image takes priority over mouse states but not over the disabled state.
            h.DrawImage(SelectedImage, 0, 0)
            g.DrawImage(bmp, 0, 0)
        Else
            ' Value 5 matches no case here because the disabled state is caught by the Enabled
            ' test above.
            Select Case MouseEn
                Case 1
                    If (If(BtnState, MBtnBmp.Normal, RBtnBmp.Normal)) IsNot Nothing Then
                        ' The check looks at the image from the set that BtnState selects, because
                        ' DrawImage throws on Nothing.
                        If BtnState Then
                            h.DrawImage(MBtnBmp.Normal, 0, 0)
                        Else
                            h.DrawImage(RBtnBmp.Normal, 0, 0)
                        End If
                        g.DrawImage(bmp, 0, 0)
                    End If
                Case 2
                    If RBtnBmp.MouseDown IsNot Nothing Then
                        If BtnState Then
                            h.DrawImage(MBtnBmp.MouseDown, 0, 0)
                        Else
                            h.DrawImage(RBtnBmp.MouseDown, 0, 0)
                        End If
                        g.DrawImage(bmp, 0, 0)
                    End If
                Case 4
                    If RBtnBmp.MouseOn IsNot Nothing Then
                        If BtnState Then
                            h.DrawImage(MBtnBmp.MouseOn, 0, 0)
                        Else
                            h.DrawImage(RBtnBmp.MouseOn, 0, 0)
                        End If
                        g.DrawImage(bmp, 0, 0)
                    End If
            End Select
        End If

        'Draw Icon
        If ShowIcon AndAlso ButtonIcon IsNot Nothing Then
            ' The icon is scaled to a square of side Height-2 at x 8; y is 1, or 3 while pressed,
            ' so it shifts 2 pixels down. E.g. Height 30 draws it 28x28 at (8,1).
            g.DrawImage(ButtonIcon, New Rectangle(8, (If(MouseEn <> 2, 1, 3)), MyBase.Height - 2, MyBase.Height - 2), 0, 0, ButtonIcon.Width, ButtonIcon.Height, GraphicsUnit.Pixel)
        End If

        'Drawing Caption
        If ShowCaption Then
            Dim textBrush As New SolidBrush(ForeColor)
            Dim grap As Graphics = CreateGraphics()
            Dim captionText As String = Caption
            Dim wid As SizeF = grap.MeasureString(captionText, Font)
            Dim tmp As String = captionText
            ' When the text is wider than Width-2, trailing characters are removed one at a time
            ' until the text plus "..." fits in Width-4 or the text is empty; e.g. Width 100 and a
            ' 130-pixel caption is cut until the shortened text with "..." measures at most 96.
            If CInt(wid.Width) > MyBase.Width - 2 Then
                Do While g.MeasureString(tmp + "...", Font).Width > (MyBase.Width - 4) AndAlso tmp <> ""
                    tmp = tmp.Remove(tmp.Length - 1)
                Loop

                tmp = tmp + "..."
            End If
            ' Measured again after truncation so positioning uses the text actually drawn.
            wid = grap.MeasureString(tmp, Font)
            grap.Dispose()
            Dim i As Single
            If ShowIcon AndAlso ButtonIcon IsNot Nothing Then
                ' The caption starts past the icon, which begins at 8 and is Height-2 wide,
                ' leaving a 6-pixel gap; e.g. Height 30 gives x 42 after an icon ending at 36.
                i = 8 + MyBase.Height + 4
            Else
                ' Otherwise the text is centred within Width-4: Width 100 and text 60 wide give
                ' (100-4-60)\2 = 18.
                i = (MyBase.Width - 4 - CInt(wid.Width)) \ 2
            End If
            Dim loc As PointF
            If (TextMove AndAlso MouseEn = 2 AndAlso Enabled) Then
                loc = New PointF(i, (MyBase.Height - wid.Height) / 2 + 2)
            Else
                loc = New PointF(i, (MyBase.Height - wid.Height) / 2)
            End If
            g.DrawString(tmp, Font, textBrush, loc)
            textBrush.Dispose()
        End If

        h.Dispose()
        bmp.Dispose()

    End Sub

    Private Sub UserControl1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize recentres the label even when ShowIcon had placed it beside the icon.
        Label1.Top = (MyBase.Height - Label1.Height) \ 2
        Label1.Left = ((MyBase.Width - Label1.Width) \ 2)
    End Sub

    Private Sub XuImageButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        ' A toggle flips BtnState, which invalidates. The state becomes hovered because the
        ' pointer is still over the control, and Refresh paints at once.
        If BtnType Then BtnState = Not BtnState
        MouseEn = 4
        Me.Refresh()
    End Sub
#End Region

End Class
