Imports System.ComponentModel

Partial Class WELVALIXCheckButton
Inherits System.Windows.Forms.CheckBox

  Private components As IContainer

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private Sub InitializeComponent()
    components = New Container()
  End Sub

End Class
