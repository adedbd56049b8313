' Shows a ShowMessage form modally and always on top, with the given title, body, buttons and
' icon, then returns its MsgResult string.
Imports System.Windows.Forms
Public Class MsgBoxQuXiao
    Public Shared Function QuXiaoShow(ByVal MessageTitle As String, ByVal MessageBody As String, _
                                      ByVal sType As ShowMessage.MsgBtn, ByVal pbType As ShowMessage.MsgPicBox) As String

        Dim frm As New ShowMessage
        frm.MessageTitle = MessageTitle : frm.MessageBody = MessageBody : _
        frm.MessageButton = sType : frm.MessagePicBox = pbType
        frm.TopMost = True

        With frm
            Try
                .ShowDialog()
                Return .MsgResult
            Finally
                frm.Dispose()
            End Try
        End With
    End Function
End Class
