' Stand-in for the BurnCD disc-recorder library, which can't be had here: it holds only the members
' 003_Utility/src/BurnCD.vb calls, and finds no recorder, so a burn fails at once.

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

    ''' <summary>
    ''' No recorder is attached: the list is empty.
    ''' </summary>
    Public Function GetRecorderList() As List(Of String)
        Return New List(Of String)()
    End Function

    ''' <summary>
    ''' No recorder is attached: Nothing for every drive letter.
    ''' </summary>
    Public Function GetRecorder(ByVal letter As String) As IRecorder
        Return Nothing
    End Function
End Class
