''' <summary>
''' Holds the same four images as the A holder in separate fields: disabled, mouse down, mouse on
''' and normal. Each is stored and returned unchanged, raises no events, and is Nothing until
''' assigned.
''' </summary>
Public Class ControlImageB
  Private _disabledB As Image
  Public Property Disabled() As Image
    Get
      Return _disabledB
    End Get
    Set(ByVal value As Image)
      _disabledB = value
    End Set
  End Property

  Private _mouseDownB As Image
  Public Property MouseDown() As Image
    Get
      Return _mouseDownB
    End Get
    Set(ByVal value As Image)
      _mouseDownB = value
    End Set
  End Property

  Private _mouseOnB As Image
  Public Property MouseOn() As Image
    Get
      Return _mouseOnB
    End Get
    Set(ByVal value As Image)
      _mouseOnB = value
    End Set
  End Property

  Private _normalB As Image
  Public Property Normal() As Image
    Get
      Return _normalB
    End Get
    Set(ByVal value As Image)
      _normalB = value
    End Set
  End Property
End Class
