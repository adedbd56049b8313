''' <summary>
''' Owner-draws each item with a white or highlight background, then an optional picture from a
''' WELVALIXComboboxItem, then the item's ToString text, centred vertically to the right. The
''' selection brush is rebuilt whenever SelectedItemColor is set, and the constructor sets it once.
''' Each of the four image properties copies its value into a fixed slot of imageArr: None 0,
''' Redblue 1, Greenred 2, Yellowblue 3.
''' </summary>
Public Class WELVALIXCombobox
Inherits ComboBox

  Public Sub New()
    Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable
    Me.HeaderBorderColor = System.Drawing.ColorTranslator.FromHtml("#878888")
    Me.SelectedItemColor = System.Drawing.ColorTranslator.FromHtml("#3399FF")

  End Sub


  Private _brush_item_back As Brush
  Private _selectedItemColor As Color
  Public Property SelectedItemColor() As Color
    Get
      Return _selectedItemColor
    End Get
    Set(ByVal value As Color)
      _selectedItemColor = value
      _brush_item_back = New SolidBrush(_selectedItemColor)
    End Set
  End Property

  Public Property HeaderBorderColor As Color


  Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
    ' An index of -1 arrives when there is no item to draw, and indexing Items with it would
    ' throw.
    If Me.Items.Count = 0 OrElse e.Index = -1 Then
      Return
    End If

    Dim itemForeColor = e.ForeColor
    Dim back_brush As Brush = Brushes.White

    ' A selected item in the edit portion keeps the white background and takes the control's
    ' ForeColor. A selected item in the open list is filled with the SelectedItemColor brush
    ' instead.
    If (e.State And DrawItemState.Selected) <> 0 Then
      If (e.State And DrawItemState.ComboBoxEdit) <> 0 Then
        itemForeColor = Me.ForeColor
      Else
        back_brush = _brush_item_back
      End If
    End If

    e.Graphics.FillRectangle(back_brush, e.Bounds)

    Dim img_bound As New Rectangle(0, 0, 0, 0)
    ' Only a WELVALIXComboboxItem with an image gets a picture. Other items keep a zero-size box,
    ' so their text starts at X = 2.
    If Me.ShowImage Then
      Dim img_item As WELVALIXComboboxItem = TryCast(Items(e.Index), WELVALIXComboboxItem)
      If img_item IsNot Nothing AndAlso img_item.Image IsNot Nothing Then
        img_bound = New Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, img_item.Image.Width, e.Bounds.Height)
        e.Graphics.DrawImage(img_item.Image, img_bound)

      End If
    End If
    ' Text starts 2 pixels after the image. With a 16-wide image at X 0, the text runs from X 18
    ' with width Bounds.Width - 18. The text box is Bounds.Height + 2 tall.
    Dim text_bound As New Rectangle(img_bound.Right + 2, (e.Bounds.Y), e.Bounds.Width - img_bound.Width - 2, e.Bounds.Height - (-2))
    Dim sText As String = Me.Items(e.Index).ToString()
    Dim drawFormat As New StringFormat()
    drawFormat.LineAlignment = System.Drawing.StringAlignment.Center
    Dim textBrush = New SolidBrush(itemForeColor)
    e.Graphics.DrawString(sText, e.Font, textBrush, text_bound, drawFormat)
    textBrush.Dispose()
    drawFormat.Dispose()
    ' The base call comes last, so DrawItem handlers draw on top of the custom rendering.
    MyBase.OnDrawItem(e)

  End Sub


  Private _greenred As Image
  Public Property Greenred As Image
    Get
      Return _greenred
    End Get
    Set(ByVal value As Image)
      _greenred = value
      imageArr(2) = value
    End Set
  End Property

  ''' <summary>
  ''' VB gives the upper bound here, so the array has four slots, indexes 0 to 3, one per image
  ''' property.
  ''' </summary>
  Public imageArr As Image() = New Image(3) {}


  Public Property None As Image
    Get
      Return _none
    End Get
    Set(ByVal value As Image)
      _none = value
      imageArr(0) = value
    End Set
  End Property

  Private _redblue As Image
  Public Property Redblue As Image
    Get
      Return _redblue
    End Get
    Set(ByVal value As Image)
      _redblue = value
      imageArr(1) = value
    End Set
  End Property

  Dim _none As Image

  Public Property ShowImage As Boolean

  Private _yellowblue As Image
  Public Property Yellowblue As Image
    Get
      Return _yellowblue
    End Get
    Set(ByVal value As Image)
      _yellowblue = value
      imageArr(3) = value
    End Set
  End Property
End Class

''' <summary>
''' Item type that lets OnDrawItem show a picture beside its text, while Value carries an integer
''' alongside.
''' </summary>
Public Class WELVALIXComboboxItem
  Public Property Image As Image
  Public Property Text As String
  Public Property Value As Integer
  Sub New()

  End Sub

  Sub New(ByVal value As Integer, ByVal text As String, ByVal img As Image)
    Me.Value = value
    Me.Text = text
    Me.Image = img
  End Sub

  ''' <summary>
  ''' OnDrawItem draws this value as the item's text.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return Me.Text

  End Function
End Class
