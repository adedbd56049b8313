''' <summary>
''' One row of TrimListView. A row whose piece is deleted stays in the list, hidden (IsSave
''' False), so row indexes keep matching the item's timespans.
''' </summary>
Public Class TrimItem
    Public ItemName As String
    Public StartTime As Long
    Public EndTime As Long
    Public IsSave As Boolean
End Class
