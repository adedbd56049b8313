' Stand-in for the BurnCD disc-recorder library, which can't be had here: it holds only the members
' Utility/src/BurnCD.vb calls. It presents one recorder, R:, with a blank writable disc; a burn
' goes through the folder's files, hands the progress (percent) to the update callback, stops when
' told to, and writes nothing.

Public Enum MediaType
    Folder
End Enum

Public Interface IBurnMedia
    Property Path() As String
    Property Type() As MediaType
End Interface

Public Interface IRecorder
    Function AddMediaFile() As IBurnMedia
    Sub SetUpdate(ByVal callfunc As Action(Of Object, Object))
    Function Burn(ByVal volumeName As String) As Boolean
    Sub StopBurn()
End Interface

Public Class IBurnCD
    Public Shared Function CreateInstance() As IBurnCD
        Return New IBurnCD()
    End Function

    Public Function GetRecorderList() As List(Of String)
        Return New List(Of String) From {"R:"}
    End Function

    ''' <summary>
    ''' The recorder for "R" or "R:"; Nothing for any other drive letter.
    ''' </summary>
    Public Function GetRecorder(ByVal letter As String) As IRecorder
        If String.Equals(If(letter, "").TrimEnd(":"c), "R", StringComparison.OrdinalIgnoreCase) Then Return New Recorder()
        Return Nothing
    End Function
End Class

Friend Class BurnMedia
    Implements IBurnMedia
    Public Property Path As String Implements IBurnMedia.Path
    Public Property Type As MediaType Implements IBurnMedia.Type
End Class

Friend Class Recorder
    Implements IRecorder
    Private ReadOnly _media As New List(Of IBurnMedia)
    Private _update As Action(Of Object, Object)
    Private _stop As Boolean

    Public Function AddMediaFile() As IBurnMedia Implements IRecorder.AddMediaFile
        Dim media As New BurnMedia()
        _media.Add(media)
        Return media
    End Function

    Public Sub SetUpdate(ByVal callfunc As Action(Of Object, Object)) Implements IRecorder.SetUpdate
        _update = callfunc
    End Sub

    ''' <summary>
    ''' False when a folder is missing or StopBurn came; the callback gets (recorder, percent) after
    ''' each file.
    ''' </summary>
    Public Function Burn(ByVal volumeName As String) As Boolean Implements IRecorder.Burn
        Dim files As New List(Of IO.FileInfo)
        For Each media As IBurnMedia In _media
            If Not IO.Directory.Exists(media.Path) Then Return False
            files.AddRange(New IO.DirectoryInfo(media.Path).GetFiles("*", IO.SearchOption.AllDirectories))
        Next
        Dim total As Long = Math.Max(1L, files.Sum(Function(f) f.Length))
        Dim done As Long = 0
        For Each f As IO.FileInfo In files
            If _stop Then Return False
            done += f.Length
            If _update IsNot Nothing Then _update(Me, CInt(done * 100 \ total))
        Next
        Return Not _stop
    End Function

    Public Sub StopBurn() Implements IRecorder.StopBurn
        _stop = True
    End Sub
End Class
