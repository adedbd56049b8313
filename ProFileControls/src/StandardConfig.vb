' Declares shared types: an item-kind enum, a profile event delegate, and a tag configuration
' record.
Imports System.Windows.Forms

Public Enum ItemType
    None
    FormatGroup
    DeviceGroup
    SubItem
End Enum

Public Delegate Sub ProfileEventHandler(ByVal sender As Object, ByVal e As ProfileEventArgs)

Public Structure TagConfigItem
    Public name As String
    Public group As String
    Public readyOnly As Integer
    Public displayType As String
    Public valueType As String
    Public labels As String
    Public desc As String

    ''' <summary>
    ''' Starts as Nothing in a new structure. Copies of the structure share one list.
    ''' </summary>
    Public ListItems As List(Of ListItem)
    ''' <summary>
    ''' Kept apart from ListItems, so nothing here holds it equal to ListItems.Count.
    ''' </summary>
    Public listItemNum As Integer

    Public defaultValue As String

End Structure
