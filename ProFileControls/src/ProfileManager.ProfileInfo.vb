Imports System.Xml

Partial Public Class ProfileManager
    ''' <summary>
    ''' Fills info from the children of Profile/Main, matched by element name. A resolution is
    ''' written "WxH", e.g. "1920x1080". Other elements are ignored; a bad number throws, which
    ''' drops that profile file in InitInfo.
    ''' </summary>
    Private Sub GetProfileInfo(nodes As XmlNodeList, info As ProfileInfo)
        For Each node As XmlNode In nodes
            Dim value As String = node.InnerText.Trim()
            Select Case node.LocalName
                Case "Id"
                    info.Id = Convert.ToInt32(value)
                Case "GroupID"
                    info.GroupID = Convert.ToInt32(value)
                Case "Name"
                    info.Name = value
                Case "DisplayName"
                    info.DisplayName = value
                Case "Description"
                    info.Description = value
                Case "IconName"
                    info.IconName = value
                Case "ExtName"
                    info.ExtName = value
                Case "Format"
                    info.Format = value
                Case "Device"
                    info.Device = value
                Case "Type"
                    info.Type = value
                Case "MinResolution", "MaxResolution"
                    Dim wh As String() = value.Split("x"c)
                    Dim size As New Size(Convert.ToInt32(wh(0)), Convert.ToInt32(wh(1)))
                    If node.LocalName = "MinResolution" Then info.MinResolution = size Else info.MaxResolution = size
            End Select
        Next
    End Sub
End Class
