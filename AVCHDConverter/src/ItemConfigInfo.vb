' Holds one conversion entry's state: the media item, its metadata, the chosen convert options,
' and plain settings such as a frame-rate string, a watermark choice and a code value. Only
' ConvertOptionInfo and MediaItemInfo notify listeners, through their matching change events. All
' other setters just store the value.
Imports MediaInfoDLL
Public Class ItemConfigInfo

    Private _metaDatInfo As MetaData
    Private _mediaItemInfo As MediaItem
    Private _convertOptionInfo As ConvertOption
    Private _frameRateSected As String
    Private _isLoadMetaInfo As Boolean

    Private _vCode As Integer
    Private _watermarkSelect As Integer
    Public Event ConvertOptionInfoChanged As EventHandler
    Public Event MediaItemInfoChanged As EventHandler
    Property VCode() As Integer
        Get
            Return _vCode
        End Get
        Set(ByVal value As Integer)
            _vCode = value
        End Set
    End Property

    Property ConvertOptionInfo() As ConvertOption
        Get
            Return _convertOptionInfo
        End Get
        Set(ByVal value As ConvertOption)
            _convertOptionInfo = value
            ' The event is raised after the field is stored, so a handler that reads
            ' ConvertOptionInfo sees the new value. There is no equality check, so assigning the
            ' same value or Nothing still raises the event.
            RaiseEvent ConvertOptionInfoChanged(Me, New EventArgs)
        End Set
    End Property

    Property FrameRateSected() As String
        Get
            Return _frameRateSected
        End Get
        Set(ByVal value As String)
            _frameRateSected = value
        End Set
    End Property


    Property IsLoadMetaInfo() As Boolean
        Get
            Return _isLoadMetaInfo
        End Get
        Set(ByVal value As Boolean)
            _isLoadMetaInfo = value
        End Set
    End Property


    Property MediaItemInfo() As MediaItem
        Get
            Return _mediaItemInfo
        End Get
        Set(ByVal value As MediaItem)
            _mediaItemInfo = value
            ' Same order as ConvertOptionInfo: the new item is stored before MediaItemInfoChanged
            ' fires, and the event fires on every assignment.
            RaiseEvent MediaItemInfoChanged(Me, EventArgs.Empty)
        End Set
    End Property


    Property MetaDatInfo() As MetaData
        Get
            Return _metaDatInfo
        End Get
        Set(ByVal value As MetaData)
            ' Setting the metadata raises no event and leaves IsLoadMetaInfo unchanged. That flag
            ' changes only through its own setter.
            _metaDatInfo = value
        End Set
    End Property
    Property WatermarkSelect() As Integer
        Get
            Return _watermarkSelect
        End Get
        Set(ByVal value As Integer)
            _watermarkSelect = value
        End Set
    End Property
End Class
