Partial Public Class ShowMessage
    ''' <summary>
    ''' The summary that ends an add: one message that names every file which could not be added.
    ''' </summary>
    Public Class ShowResult
        Public Shared Sub ShowMessage(ByVal files As List(Of String))
            MsgBox.Show("Information", "File add fail:" + ControlChars.NewLine + String.Join(ControlChars.NewLine, files), MsgBtn.OK, MsgPicBox.Error, False)
        End Sub
    End Class
End Class
