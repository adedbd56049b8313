''' <summary>
''' for combox,liseView...
''' </summary>
Public Class ListItem

    ''' <summary>
    ''' Both arguments go through the property setters. ToString returns Key, so list controls
    ''' display the key rather than Value.
    ''' </summary>
    Public Sub New(ByVal pKey As String, ByVal pValue As String)
        Key = pKey
        Value = pValue
    End Sub

    Public Overrides Function ToString() As String
        Return Key
    End Function

    Private _key As String
    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal value As String)
            _key = value
        End Set
    End Property

    Private _value As String
    Public Property Value() As String
        Get
            Return _value
        End Get
        Set(ByVal value As String)
            _value = value
        End Set
    End Property
End Class
