Namespace My.Resources
    ''' <summary>
    ''' The program's resources (My/Resources/Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("AVCHDConverter.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>The program icon, stored as the bytes of an .ico file.</summary>
        Friend ReadOnly Property AvchdConverter() As System.Drawing.Icon
            Get
                Return New System.Drawing.Icon(New System.IO.MemoryStream(CType(ResourceManager.GetObject("AvchdConverter"), Byte())))
            End Get
        End Property
    End Module
End Namespace
