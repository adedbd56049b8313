''' <summary>
''' One output profile, read from a profile/*.xml file: its Profile/Main children fill the fields
''' and its Profile/Config/ConfigItem elements fill CusConfigList.
''' </summary>
Public Class ProfileInfo
    Public Property Id As Integer
    Public Property GroupID As Integer
    Public Property Name As String
    Public Property DisplayName As String
    Public Property Description As String
    Public Property IconName As String
    Public Property ExtName As String
    ''' <summary>
    ''' The container the engine writes, e.g. "mp4" or "matroska".
    ''' </summary>
    Public Property Format As String
    Public Property Device As String
    ''' <summary>
    ''' "1" turns the video off (audio only), "2" the audio; anything else keeps both.
    ''' </summary>
    Public Property Type As String
    Public Property MinResolution As Size
    Public Property MaxResolution As Size
    Public Property CusConfigList As List(Of TagConfigItem)
End Class

''' <summary>
''' One group of Group.xml. Type 2 lists the group under Device, any other under Format.
''' </summary>
Public Class ProfileGroup
    Public id As Integer
    Public title As String
    Public type As Integer
    Public sort As Integer
    Public icon As String
End Class

''' <summary>
''' One icon cut from a sprite sheet of ProfileIcons.xml.
''' </summary>
Public Class ImageInfo
    Public Property ID As String
    Public Property Image As Image
End Class

Public Class ProfileEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' The chosen profile; Nothing when the picker closed without a choice.
    ''' </summary>
    Public Property Info As ProfileInfo
End Class

''' <summary>
''' One choice of a config item: StrName is shown, StrValue is the value (combo boxes bind both).
''' </summary>
Public Class ListItem
    Public Property StrName As String
    Public Property StrValue As String
End Class
