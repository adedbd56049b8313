''' <summary>
''' Trim result for one queued item: its pieces, and whether they are joined into one output.
''' </summary>
Public Class TrimInfo
    Public ItemTimespans As List(Of VideoTimespan)
    Public IsMerge As Boolean
End Class
