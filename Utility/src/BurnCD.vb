' Burns a folder onto disc through a recorder chosen by drive letter, and lets another thread
' cancel the run. Burn resets the shared state, logs the available recorders, adds the folder as
' media, registers the progress callback and then calls the recorder's Burn. StopBurn sets a stop
' flag and forwards the stop to the recorder only while a burn is marked as running. Because Burn
' clears the flag when it starts, a stop requested before Burn is called is discarded.
Imports BurnCD

Public Class BurnCD
    Private Shared _isBurning As Boolean
    Private Shared _isStop As Boolean
    Private Shared _record As IRecorder
    Private Shared ReadOnly _stateLock As New Object()

    Public Shared Function Burn(ByVal inFolder As String, ByVal letter As String, ByVal volumeName As String, ByVal callfunc As Action(Of Object, Object)) As Boolean
        _isStop = False
        _isBurning = False
        _record = Nothing
        Dim bc As IBurnCD = IBurnCD.CreateInstance
        Dim recorderList As List(Of String) = bc.GetRecorderList
        For index As Integer = 0 To recorderList.Count - 1
            Trace.WriteLine("[Info] The recorder name(" & index & ") is " & recorderList(index) & ".")
        Next
        _record = bc.GetRecorder(letter)
        If _record Is Nothing Then
            Trace.WriteLine("[Error] Failed to create record, letter=" & letter)
            Return False
        End If
        Dim mediaFile As IBurnMedia = _record.AddMediaFile()
        mediaFile.Path = inFolder
        mediaFile.Type = MediaType.Folder
        _record.SetUpdate(callfunc)
        ' StopBurn takes this same lock. A stop that arrives before this point makes Burn return
        ' False without burning. A stop that arrives after it finds the run marked as burning and
        ' is passed to the recorder.
        SyncLock _stateLock
            If _isStop Then Return False
            _isBurning = True
        End SyncLock
        Dim ret As Boolean = _record.Burn(volumeName)
        _isBurning = False
        Trace.WriteLine("[Info] Burn" + If(ret, "Success", "Failed"))
        Return ret
    End Function

    Public Shared Sub StopBurn()
        SyncLock _stateLock
            _isStop = True
            If _isBurning AndAlso _record IsNot Nothing Then
                _record.StopBurn()
            End If
        End SyncLock
    End Sub

End Class
