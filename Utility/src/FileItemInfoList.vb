''' <summary>
''' Keeps an ordered list of FileItemInfo entries matched by their FileName, plus an estimated total
''' size worked out from the summed output times and the entry count. Each Add, Clear and
''' DeleteByFileName call first recomputes that size through calcFileSize, which raises
''' AllSizeChanged, and then raises FileListChanged, so listeners see the size update before the
''' list update. Name lookups use exact, case-sensitive equality and take the first match. Removing
''' entries also deletes each entry's screenshot folder and thumbnail file from disk.
''' </summary>
<Serializable()>
Public Class FileItemInfoList

#Region "Property"
    Public ReadOnly Property AllDurationMillisecond() As Long
        Get
            ' Sums OuputTimeMillisecond over all entries on every call, with nothing cached, so an
            ' empty list gives 0.
            Dim totalMillisecond As Long
            totalMillisecond = 0
            For Each fileInfo As FileItemInfo In _lstFileItemInfo
                totalMillisecond += fileInfo.OuputTimeMillisecond
            Next
            Return totalMillisecond
        End Get
    End Property

    Public ReadOnly Property AllDurationSeconds() As Integer
        Get
            ' Integer division by 1,000,000 truncates: a total of 2,500,000 gives 2, and any total
            ' under 1,000,000 gives 0.
            Return CInt(AllDurationMillisecond \ 1000000)
        End Get
    End Property
    ''' <summary>
    ''' Only calcFileSize writes this, so it goes stale if the list is changed through GetData
    ''' without a later calcFileSize call.
    ''' </summary>
    Private _allFIleSize As Long
    Public ReadOnly Property AllSize() As Long
        Get
            Return _allFIleSize
        End Get
    End Property
    Public ReadOnly Property Count() As Integer
        Get
            Return _lstFileItemInfo.Count
        End Get
    End Property
    Default Public ReadOnly Property Items(ByVal i As Integer) As FileItemInfo
        Get
            ' An out-of-range index gives Nothing instead of throwing.
            If i >= 0 AndAlso i < _lstFileItemInfo.Count Then
                Return _lstFileItemInfo(i)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Default Public ReadOnly Property Items(ByVal fileName As String) As FileItemInfo
        Get
            ' A null or empty name gives Nothing; otherwise the first entry whose FileName matches
            ' exactly, case included, is returned.
            If Not String.IsNullOrEmpty(fileName) Then
                For Each fileInfo As FileItemInfo In _lstFileItemInfo
                    If fileName.Equals(fileInfo.FileName) Then
                        Return fileInfo
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property
#End Region

#Region "Events"
    Public Event AllSizeChanged As EventHandler
    Public Event FileListChanged As EventHandler
#End Region

#Region "Field"
    Private _lstFileItemInfo As List(Of FileItemInfo) = New List(Of FileItemInfo)
#End Region

    Public Sub New()
    End Sub

#Region "Method"
    Public Sub Add(ByVal fileItemInfo As FileItemInfo)
        _lstFileItemInfo.Add(fileItemInfo)
        ' The size is recalculated before FileListChanged is raised, so handlers of that event
        ' already see the new AllSize.
        calcFileSize()
        OnFileListChanged(EventArgs.Empty)
    End Sub

    Public Sub Add(ByVal fileName As String)
        Dim fileItemInfo As FileItemInfo
        fileItemInfo = New FileItemInfo
        fileItemInfo.FileName = fileName
        Add(fileItemInfo)
    End Sub
    Public Sub Add(ByVal fileNames() As String)
        ' Nothing or an empty array does nothing; otherwise each name goes through the single-item
        ' Add, so both events fire once per file.
        If Not fileNames Is Nothing AndAlso fileNames.Length > 0 Then
            Dim fileItemInfo As FileItemInfo
            For Each fileName As String In fileNames
                fileItemInfo = New FileItemInfo
                fileItemInfo.FileName = fileName
                Add(fileItemInfo)
            Next
        End If
    End Sub

    Public Sub calcFileSize()
        ' The Integer seconds value is widened to Long before multiplying, and the multiplication
        ' happens before the division. For example, 120 seconds and 2 entries give 120*35000000\60
        ' = 70000000, plus 2*20000000 = 110000000.
        _allFIleSize = AllDurationSeconds * 35000000L \ 60L + 20000000L * Count
        RaiseEvent AllSizeChanged(Me, EventArgs.Empty)
    End Sub

    Public Sub Clear()
        ' Disk files are removed for every entry before the list is emptied, because deleteFiles
        ' reads each entry's folder and thumbnail paths.
        For i As Integer = 0 To _lstFileItemInfo.Count - 1
            deleteFiles(_lstFileItemInfo.Item(i))
        Next
        _lstFileItemInfo.Clear()
        calcFileSize()
        OnFileListChanged(EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Checks whether fileInfo is existing in the collection.
    ''' </summary>
    ''' <returns>true_existing,false_otherwise</returns>
    Public Function Contains(ByVal fileItemInfo As FileItemInfo) As Boolean
        If fileItemInfo Is Nothing Then
            Return False
        Else
            Return Contains(fileItemInfo.FileName)
        End If
    End Function
    ''' <summary>
    ''' Here the file name is absolute path.
    ''' </summary>
    Public Function Contains(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If
        For Each fi As FileItemInfo In _lstFileItemInfo
            If fileName.Equals(fi.FileName) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub Delete(ByVal item As FileItemInfo)
        DeleteByFileName(item.FileName)
    End Sub

    Public Sub DeleteByFileName(ByVal fileName As String)
        Dim i As Integer = 0
        While i < _lstFileItemInfo.Count
            ' Only the first matching entry is removed. When nothing matches, the size is still
            ' recalculated and FileListChanged still fires.
            If _lstFileItemInfo(i).FileName.Equals(fileName) Then
                deleteFiles(_lstFileItemInfo(i))
                _lstFileItemInfo.RemoveAt(i)
                Exit While
            End If
            i += 1
        End While
        calcFileSize()
        OnFileListChanged(EventArgs.Empty)
    End Sub

    Private Sub deleteFiles(ByVal fileInfo As FileItemInfo)
        ' All cleanup runs in one Try, so an error in an earlier step, such as the folder
        ' deletion, skips the later steps. The error is only traced and never rethrown.
        Try
            If System.IO.Directory.Exists(fileInfo.ScreenshotFolder) Then
                System.IO.Directory.Delete(fileInfo.ScreenshotFolder, True)
            End If

            ' The thumbnail file is deleted only when a Thumbnail object is set, and only after
            ' that object has been disposed.
            If Not fileInfo.Thumbnail Is Nothing Then
                fileInfo.Thumbnail.Dispose()
                If System.IO.File.Exists(fileInfo.MediaItem.Info.m_Thumbnail) Then
                    System.IO.File.Delete(fileInfo.MediaItem.Info.m_Thumbnail)
                End If
            End If
        Catch ex As Exception
            Trace.WriteLine("[Error] Failed delete files for FileItemInfo, error:" & ControlChars.Lf & ex.Message)
        End Try

    End Sub

    Public Function GetData() As List(Of FileItemInfo)
        ' Returns the internal list itself, so additions or removals made through it bypass
        ' calcFileSize and both events.
        Return _lstFileItemInfo
    End Function
    Public Function IndexOf(ByVal fileName As String) As Integer
        ' Gives -1 for a null, empty or unmatched name.
        If Not String.IsNullOrEmpty(fileName) Then
            For i As Integer = 0 To _lstFileItemInfo.Count - 1
                If fileName.Equals(_lstFileItemInfo.Item(i).FileName) Then
                    Return i
                End If
            Next
        End If
        Return -1
    End Function
    Protected Overridable Sub OnFileListChanged(ByVal e As EventArgs)
        RaiseEvent FileListChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Each named file moves to position i in the given order, or to the end when i is past
    ''' the end. Unknown names are skipped but
    ''' still use up a position, and files not named end up after the named ones. fileNames must
    ''' not be Nothing, and no event is raised.
    ''' </summary>
    Public Sub Reordering(ByVal fileNames() As String)
        Dim fileInfo As FileItemInfo
        For i As Integer = 0 To fileNames.Length - 1
            For index As Integer = 0 To _lstFileItemInfo.Count - 1
                If _lstFileItemInfo(index).FileName = fileNames(i) Then
                    fileInfo = _lstFileItemInfo(index)
                    _lstFileItemInfo.RemoveAt(index)
                    ' Math.Min keeps the insert index within the list, which shrank by one after
                    ' RemoveAt. For example, with [A,B,C] and names [C,A], step 0 moves C to give
                    ' [C,A,B], and step 1 removes A and reinserts it at 1, leaving [C,A,B].
                    _lstFileItemInfo.Insert(Math.Min(i, _lstFileItemInfo.Count), fileInfo)
                    Exit For
                End If
            Next
        Next
    End Sub

    Public Sub SetScreenshotFolder(ByVal fileName As String, ByVal folder As String)
        Dim fileInfo As FileItemInfo
        ' Goes through the name indexer, so only the first entry with this FileName is updated.
        fileInfo = Me.Items(fileName)
        If Not fileInfo Is Nothing Then
            fileInfo.ScreenshotFolder = folder
        Else
            Trace.WriteLine("[Error]Failed to set screenshot folder,the CurrPath not found in ListFileInfo, file=" & fileName & ".")
        End If
    End Sub

    Public Sub WriteAllFileToLog()
        Trace.WriteLine("All files:")
        Dim fileItem As FileItemInfo
        For Each fileItem In _lstFileItemInfo
            Trace.WriteLine(fileItem.FileName)
        Next
    End Sub
#End Region

End Class
