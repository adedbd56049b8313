' Holds one media file's data for preview creation: its name, a MediaInfo.MediaItem whose start
' and end positions give the output span, a flag and a folder for generated screenshots, a
' thumbnail image and a watermark selection. Because the class is marked Serializable, runtime
' serialization also needs every field, including the Image and the MediaItem, to be serializable.
Imports System.Drawing

''' <summary>
''' 文件元素信息
''' </summary>
<Serializable()> _
Public Class FileItemInfo

	Public Sub New()
	End Sub

	''' <summary>
	''' 媒体文件名
	''' </summary>
	Private _fileName As String = ""
	Public Property FileName() As String
		Get
			Return _fileName
		End Get
		Set(ByVal value As String)
			_fileName = value
		End Set
	End Property

	''' <summary>
	''' 媒体元素
	''' </summary>
	Private _mediaItem As MediaInfo.MediaItem
	Public Property MediaItem() As MediaInfo.MediaItem
		Get
			Return _mediaItem
		End Get
		Set(ByVal value As MediaInfo.MediaItem)
			_mediaItem = value
		End Set
	End Property

	Public ReadOnly Property OuputTimeMillisecond() As Long
		Get
			' This is the end position minus the start position, for example 80,000,000 -
			' 5,000,000 = 75,000,000, so MediaItem must be assigned first.
			Return CLng(_mediaItem.MediaEndPos - _mediaItem.MediaStartPos)
		End Get
	End Property

	Public ReadOnly Property OuputTimeSecond() As Long
		Get
			' Integer division of that span by 1,000,000 truncates, so 75,500,000 gives 75.
			Return CLng(OuputTimeMillisecond \ 1000000L)
		End Get
	End Property

	''' <summary>
	''' 用于制作预览的缩略图已创建
	''' </summary>
	Private _screenshotCreated As Boolean
	Public Property ScreenshotCreated() As Boolean
		Get
			Return _screenshotCreated
		End Get
		Set(ByVal value As Boolean)
			_screenshotCreated = value
		End Set
	End Property

	''' <summary>
	''' 制作预览的缩略图暂存目录
	''' </summary>
	Private _screenshotFolder As String = ""
	Public Property ScreenshotFolder() As String
		Get
			Return _screenshotFolder
		End Get
		Set(ByVal value As String)
			_screenshotFolder = value
		End Set
	End Property

    ''' <summary>
    ''' 预览图
    ''' </summary>
    Private _thumbnail As Image
	Public Property Thumbnail() As Image
		Get
			Return _thumbnail
		End Get
		Set(ByVal value As Image)
			_thumbnail = value
		End Set
	End Property

    Public Property WatermarkSelect As Integer
End Class
