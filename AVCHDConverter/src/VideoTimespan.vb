''' <summary>
''' One piece of a clip chosen in Trim: start and end in microseconds from the clip's start, the
''' output name of the piece, and whether it is kept. A value type, so a list entry is read,
''' changed and written back.
''' </summary>
Public Structure VideoTimespan
    Public StartTime As Long
    Public EndTime As Long
    Public OutName As String
    Public IsSave As Boolean

    ''' <summary>
    ''' A new piece is kept.
    ''' </summary>
    Public Sub New(ByVal startTime As Long, ByVal endTime As Long, ByVal outName As String)
        Me.StartTime = startTime
        Me.EndTime = endTime
        Me.OutName = outName
        Me.IsSave = True
    End Sub
End Structure
