''' <summary>
''' Form1 declares no members or logic here; its class body is empty.
''' </summary>
Public Class Form1

End Class
