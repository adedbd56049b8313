''' <summary>
''' Plain holder for four state images (disabled, mouse down, mouse on, normal) that raises no
''' change events. Code that reads it must fetch the images again itself after any are replaced, and
''' unset images stay Nothing.
''' </summary>
Public Class ControlImageA
  Private _disabledA As Image
  Public Property Disabled() As Image
    Get
      Return _disabledA
    End Get
    Set(ByVal value As Image)
      _disabledA = value
    End Set
  End Property

  Private _mouseDownA As Image
  Public Property MouseDown() As Image
    Get
      Return _mouseDownA
    End Get
    Set(ByVal value As Image)
      _mouseDownA = value
    End Set
  End Property

  Private _mouseOnA As Image
  Public Property MouseOn() As Image
    Get
      Return _mouseOnA
    End Get
    Set(ByVal value As Image)
      _mouseOnA = value
    End Set
  End Property

  Private _normalA As Image
  Public Property Normal() As Image
    Get
      Return _normalA
    End Get
    Set(ByVal value As Image)
      _normalA = value
    End Set
  End Property
End Class
