' Drives native thumbnail creation. CreateScreenshot walks a FileItemInfoList and marks each item
' whose screenshot was made. GetNewThumbnail asks the encoder for one bitmap at a position and
' returns its path.
Imports System.Runtime.InteropServices

Public NotInheritable Class ThumbnailManager
    Private Sub New()
    End Sub

    Public Shared Sub CreateScreenshot(ByVal fileInfoList As FileItemInfoList, _
                                       Optional ByVal isAll As Boolean = False)

        For i As Integer = 0 To fileInfoList.Count - 1
            ' With isAll, every flag is cleared so every item is redone. Otherwise only unmarked
            ' items are tried, and a failed item stays unmarked for a later call.
            If isAll Then fileInfoList(i).ScreenshotCreated = False
            If Not fileInfoList(i).ScreenshotCreated Then
                Dim thumbnail As New FunctionClass.ThumbnailCreater
                If thumbnail.StartCreate(fileInfoList(i)) Then
                    fileInfoList(i).ScreenshotCreated = True
                End If
            End If
        Next
    End Sub

    Public Shared Function GetNewThumbnail(ByVal fileName As String, ByVal pos As Long) As String
        Dim ptrInfo As New IntPtr
        Dim ptrTemp As New IntPtr
        Dim thuPath As String = ParamLists.ConvertPath + DateTime.Now.ToString("yyyyMMddhhmmssffff") + ".bmp"

        ptrInfo = IntPtr.Zero
        ptrTemp = Marshal.StringToHGlobalUni(fileName)
        Dim strPath As IntPtr = Marshal.StringToHGlobalUni(thuPath)

        ' Gives the .bmp path only when the native call returns 0 and the file exists, and Nothing
        ' otherwise. Both unmanaged strings are freed in every case.
        Try
            If 0 = EncoderDLL.GetMediaInfo2(ptrTemp, strPath, ptrInfo, pos) AndAlso _
               System.IO.File.Exists(thuPath) Then
                Return thuPath
            End If
        Finally
            Marshal.FreeHGlobal(ptrTemp)
            Marshal.FreeHGlobal(strPath)
        End Try

        Return Nothing
    End Function
End Class
