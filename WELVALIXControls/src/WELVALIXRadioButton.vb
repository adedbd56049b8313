''' <summary>
''' Radio button that draws one of four pictures for each checked state, chosen from the enabled,
''' hover and pressed state, on top of the base drawing. The checked pictures (Yes) are kept in
''' checkRadioBtn and the unchecked ones (No) in UnCheckRadioBtn.
''' </summary>
Public Class WELVALIXRadioButton
    Inherits RadioButton

    Public Sub New()
        Me.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    End Sub

    Private IsDown As Boolean
    Private IsEnter As Boolean

    Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
        MyBase.OnMouseDown(mevent)
        IsDown = True
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        IsEnter = True
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        IsEnter = False
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mevent As MouseEventArgs)
        MyBase.OnMouseUp(mevent)
        IsDown = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        ' Same choice as WELVALIXCheckButton: disabled, then pressed while hovering, then hover,
        ' then normal; the picture is centred on the unchecked Normal picture's height.
        Dim center As Point = If(NoBtnNormal IsNot Nothing, New Point(0, (Me.Height - NoBtnNormal.Height) \ 2 + 1), New Point(0, 5))
        Dim img As Image
        If Not Me.Enabled Then
            img = If(Checked, YesBtnDisabled, NoBtnDisabled)
        ElseIf IsEnter AndAlso IsDown Then
            img = If(Checked, YesBtnMouseDown, NoBtnMouseDown)
        ElseIf IsEnter Then
            img = If(Checked, YesBtnMouseOn, NoBtnMouseOn)
        Else
            img = If(Checked, YesBtnNormal, NoBtnNormal)
        End If
        If img IsNot Nothing Then
            pevent.Graphics.DrawImage(img, center)
        End If
    End Sub

    Public Property checkRadioBtn As ControlImageA
    Public Property UnCheckRadioBtn As ControlImageB

    ''' <summary>
    ''' The picture sets come into being on the first picture assigned, since the designer sets them
    ''' to Nothing before the pictures.
    ''' </summary>
    Private Function YesSet() As ControlImageA
        If checkRadioBtn Is Nothing Then checkRadioBtn = New ControlImageA
        Return checkRadioBtn
    End Function

    Private Function NoSet() As ControlImageB
        If UnCheckRadioBtn Is Nothing Then UnCheckRadioBtn = New ControlImageB
        Return UnCheckRadioBtn
    End Function

    Public Property YesBtnNormal As Bitmap
        Get
            Return YesSet().Normal
        End Get
        Set(ByVal value As Bitmap)
            YesSet().Normal = value
        End Set
    End Property

    Public Property YesBtnMouseOn As Bitmap
        Get
            Return YesSet().MouseOn
        End Get
        Set(ByVal value As Bitmap)
            YesSet().MouseOn = value
        End Set
    End Property

    Public Property YesBtnMouseDown As Bitmap
        Get
            Return YesSet().MouseDown
        End Get
        Set(ByVal value As Bitmap)
            YesSet().MouseDown = value
        End Set
    End Property

    Public Property YesBtnDisabled As Bitmap
        Get
            Return YesSet().Disabled
        End Get
        Set(ByVal value As Bitmap)
            YesSet().Disabled = value
        End Set
    End Property

    Public Property NoBtnNormal As Bitmap
        Get
            Return NoSet().Normal
        End Get
        Set(ByVal value As Bitmap)
            NoSet().Normal = value
        End Set
    End Property

    Public Property NoBtnMouseOn As Bitmap
        Get
            Return NoSet().MouseOn
        End Get
        Set(ByVal value As Bitmap)
            NoSet().MouseOn = value
        End Set
    End Property

    Public Property NoBtnMouseDown As Bitmap
        Get
            Return NoSet().MouseDown
        End Get
        Set(ByVal value As Bitmap)
            NoSet().MouseDown = value
        End Set
    End Property

    Public Property NoBtnDisabled As Bitmap
        Get
            Return NoSet().Disabled
        End Get
        Set(ByVal value As Bitmap)
            NoSet().Disabled = value
        End Set
    End Property
End Class
