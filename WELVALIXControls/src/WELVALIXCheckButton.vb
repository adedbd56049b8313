' Draws a flat check box and paints a bitmap over it, chosen from two sets of four state images:
' one set for unchecked and one for checked. The mouse overrides keep two flags, pointer inside
' and button pressed. OnPaint combines these flags with Checked and Enabled to pick the bitmap.
' The eight public properties write straight into the two structure fields. Nothing here calls
' Invalidate, so a newly assigned image appears at the next repaint.
Imports System.ComponentModel


Public Class WELVALIXCheckButton
Inherits CheckBox

  Public Sub New()
    InitializeComponent()
    Me.FlatStyle = System.Windows.Forms.FlatStyle.Flat
  End Sub

  ''' <summary>
  ''' Unlike the parameterless constructor, this one leaves FlatStyle at its default value.
  ''' </summary>
  Public Sub New(ByVal container As IContainer)
    ' Required for Windows.Forms Class Composition Designer support
    container.Add(Me)
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Set on mouse down and cleared on mouse up. It only affects the picture while IsEnter is also
  ''' true.
  ''' </summary>
  Private IsDown As Boolean

  Protected Overrides Sub OnMouseDown(ByVal mevent As MouseEventArgs)
    MyBase.OnMouseDown(mevent)
    IsDown = True
  End Sub

  Private IsEnter As Boolean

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

    Dim [graphic] As Graphics = pevent.Graphics

    ' Both states use the unchecked normal image's height to centre vertically. For example,
    ' Height 23 and an image 13 high give Y = (23 - 13) \ 2 + 1 = 6. Without that image, Y falls
    ' back to 5.
    Dim center As Point = If(NoBtn.Normal IsNot Nothing, New Point(0, (Me.Height - NoBtn.Normal.Height) \ 2 + 1), New Point(0, 5))

    Dim img_bmp As Bitmap = Nothing

    ' Disabled wins over any mouse state. The pressed image needs both the pointer inside and a
    ' button held, so a press that leaves the control shows the normal image.
    If Checked = False Then
      If Me.Enabled Then
        If IsEnter Then
          If IsDown Then
            img_bmp = NoBtn.MouseDown
          Else
            img_bmp = NoBtn.MouseOn
          End If
        Else
          img_bmp = NoBtn.Normal
        End If
      Else
        img_bmp = NoBtn.Disabled
      End If
    Else
      If Me.Enabled Then
        If IsEnter Then
          If IsDown Then
            img_bmp = YesBtn.MouseDown
          Else
            img_bmp = YesBtn.MouseOn
          End If
        Else
          img_bmp = YesBtn.Normal
        End If
      Else
        img_bmp = YesBtn.Disabled
      End If
    End If

    ' If the chosen state image was never assigned, only the base check box drawing remains.
    If img_bmp IsNot Nothing Then
      [graphic].DrawImage(img_bmp, center)
    End If

  End Sub

  ''' <summary>
  ''' BtnBmp is a structure held directly in these fields, so the properties below change the stored
  ''' bitmap in place by assigning through the field. Changing a copied-out value would leave the
  ''' field untouched.
  ''' </summary>
  Private YesBtn As New BtnBmp
  Private NoBtn As New BtnBmp

  Public Property NoBtnDisabled As Bitmap
    Get
      Return NoBtn.Disabled
    End Get
    Set(ByVal value As Bitmap)
      NoBtn.Disabled = value
    End Set
  End Property

  Public Property NoBtnMouseDown As Bitmap
    Get
      Return NoBtn.MouseDown
    End Get
    Set(ByVal value As Bitmap)
      NoBtn.MouseDown = value

    End Set
  End Property

  Public Property NoBtnMouseOn As Bitmap
    Get
      Return NoBtn.MouseOn
    End Get
    Set(ByVal value As Bitmap)
      NoBtn.MouseOn = value

    End Set
  End Property

  Public Property NoBtnNormal As Bitmap
    Get
      Return NoBtn.Normal
    End Get
    Set(ByVal value As Bitmap)
      NoBtn.Normal = value

    End Set
  End Property

  Public Property YesBtnDisabled As Bitmap
    Get
      Return YesBtn.Disabled
    End Get
    Set(ByVal value As Bitmap)
      YesBtn.Disabled = value

    End Set
  End Property

  Public Property YesBtnMouseDown As Bitmap
    Get
      Return YesBtn.MouseDown
    End Get
    Set(ByVal value As Bitmap)
      YesBtn.MouseDown = value

    End Set
  End Property

  Public Property YesBtnMouseOn As Bitmap
    Get
      Return YesBtn.MouseOn
    End Get
    Set(ByVal value As Bitmap)
      YesBtn.MouseOn = value

    End Set
  End Property

  Public Property YesBtnNormal As Bitmap
    Get
      Return YesBtn.Normal
    End Get
    Set(ByVal value As Bitmap)
      YesBtn.Normal = value

    End Set
  End Property

  Public Structure BtnBmp
    Public Normal As Bitmap
    Public MouseDown As Bitmap
    Public MouseOn As Bitmap
    Public Disabled As Bitmap
  End Structure
End Class
