''' <summary>
''' Public fields pairing one ProfileBoxItem with its first index, match type and match value.
''' </summary>
Public Class SearchItem
    Public FirstIndex As Integer
    Public Item As ProfileBoxItem
    Public MatchType As Integer
    Public MatchValue As Integer
End Class
