' Holds one image per visual state (default, disabled, mouse down, mouse enter, selected) and
' raises PropertyChanged with the property's name after each assignment, so a listener can react
' to the new picture. The event fires on every set, even when the same image is assigned again.
' The field is stored before the event is raised, so handlers that read the property back see the
' new value.
Imports System.ComponentModel

Public Class ControlImage
  Implements INotifyPropertyChanged

  Private _default As Image
  Public Property [Default]() As Image
    Get
      Return _default
    End Get
    Set(ByVal value As Image)
      _default = value
      OnPropertyChanged("Default")
    End Set
  End Property

  Private _disabled As Image
  Public Property Disabled() As Image
    Get
      Return _disabled
    End Get
    Set(ByVal value As Image)
      _disabled = value
      OnPropertyChanged("Disabled")
    End Set
  End Property

  Private _mouseDown As Image
  Public Property MouseDown() As Image
    Get
      Return _mouseDown
    End Get
    Set(ByVal value As Image)
      _mouseDown = value
      OnPropertyChanged("MouseDown")
    End Set
  End Property

  Private _mouseEnter As Image
  Public Property MouseEnter() As Image
    Get
      Return _mouseEnter
    End Get
    Set(ByVal value As Image)
      _mouseEnter = value
      OnPropertyChanged("MouseEnter")
    End Set
  End Property

  Private _selected As Image
  Public Property Selected() As Image
    Get
      Return _selected
    End Get
    Set(ByVal value As Image)
      _selected = value
      OnPropertyChanged("Selected")
    End Set
  End Property

  Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

  ''' <summary>
  ''' Passes Me as the sender. The name must match the property name exactly, because listeners
  ''' compare it as a plain string.
  ''' </summary>
  Protected Sub OnPropertyChanged(ByVal propertyName As String)
    RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
  End Sub
End Class
