Imports System.IO

Namespace Global.AppInfo
    ''' <summary>
    ''' The release facts of the program. The web pages lie on this machine (localhost), and the
    ''' update list is read from UpgradeURL.
    ''' </summary>
    Public NotInheritable Class ReleaseInfo
        Public Shared _productPage As String = "http://localhost/avchd-converter/"

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property CompanyName() As String
            Get
                Return "Example Media"
            End Get
        End Property

        Public Shared ReadOnly Property ProductName() As String
            Get
                Return "AVCHD Converter"
            End Get
        End Property

        Public Shared ReadOnly Property Version() As String
            Get
                Return "1.0.0"
            End Get
        End Property

        Public Shared ReadOnly Property CreateTime() As String
            Get
                Return "20261215"
            End Get
        End Property

        ''' <summary>
        ''' The open-file dialog's filter of the video types the program converts.
        ''' </summary>
        Public Shared ReadOnly Property FileTypes() As String
            Get
                Return "Video Files|*.mts;*.m2ts;*.m2t;*.ts;*.mp4;*.m4v;*.mov;*.avi;*.mkv;*.wmv;*.mpg;*.mpeg;*.vob;*.flv;*.3gp|All Files|*.*"
            End Get
        End Property

        ''' <summary>
        ''' Empty: the pages are opened without a "#from=" tag.
        ''' </summary>
        Public Shared ReadOnly Property LinkID() As String
            Get
                Return ""
            End Get
        End Property

        Public Shared ReadOnly Property IsRegnow() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property ProductPage() As String
            Get
                Return _productPage
            End Get
        End Property

        Public Shared ReadOnly Property ProductHelp() As String
            Get
                Return _productPage & "help.html"
            End Get
        End Property

        Public Shared ReadOnly Property SupportURL() As String
            Get
                Return _productPage & "support.html"
            End Get
        End Property

        ''' <summary>
        ''' The folder URL that holds UpdateList.xml: the environment variable AVCHD_UPGRADE_URL
        ''' (ending with "/"), or else the folder "update" beside the program as a file:// URL.
        ''' </summary>
        Public Shared ReadOnly Property UpgradeURL() As String
            Get
                Dim url As String = Environment.GetEnvironmentVariable("AVCHD_UPGRADE_URL")
                If String.IsNullOrEmpty(url) Then
                    url = New Uri(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "update") & "/").AbsoluteUri
                End If
                Return url
            End Get
        End Property
    End Class
End Namespace
