''' <summary>
''' Writes severity-prefixed lines to a log file through System.Diagnostics.Trace, with all state
''' held in shared fields. SetLogFile must be called first: until it runs, ClearLog and every
''' WriteLine variant return False and write nothing. WriteLineDebug, WriteLineError and
''' WriteLineWarning only forward to WriteLine with a fixed InfoType, and IsDebug gates DEBUG
''' output.
''' </summary>
Public Class LogManager

    Private Shared _isInit As Boolean
    Private Shared _logfile As String
    Private Shared _IsDebug As Boolean

    Public Shared Function ClearLog() As Boolean
        If Not _isInit OrElse String.IsNullOrEmpty(_logfile) Then
            Return False
        End If

        If System.IO.File.Exists(_logfile) Then
            System.IO.File.Delete(_logfile)
        End If

        Return True
    End Function

    Public Shared Sub SetLogFile(ByVal fileName As String)
        _logfile = fileName
        ClearLog()

        ' Listeners from earlier calls stay registered, so later lines also reach those files.
        Dim textlistener As System.Diagnostics.TextWriterTraceListener = New System.Diagnostics.TextWriterTraceListener(fileName)
        System.Diagnostics.Trace.Listeners.Add(textlistener)

        ' AutoFlush makes each line reach the file as soon as it is written.
        System.Diagnostics.Debug.AutoFlush = True
        System.Diagnostics.Trace.AutoFlush = True

        _isInit = True
    End Sub

    Public Shared Function WriteLine(ByVal str As String, Optional ByVal it As InfoType = InfoType.INFO) As Boolean
        If Not _isInit OrElse String.IsNullOrEmpty(_logfile) Then
            Return False
        End If

        ' All four prefixes are nine characters wide, so message text starts in the same column; a
        ' DEBUG line is dropped unless IsDebug is set, though True is still returned.
        Select Case it
            Case InfoType.DEBUG
                If IsDebug Then
                    System.Diagnostics.Trace.WriteLine("[DEBUG]  " & str)
                End If

            Case InfoType.INFO
                System.Diagnostics.Trace.WriteLine("[INFO]   " & str)

            Case InfoType.WARNING
                System.Diagnostics.Trace.WriteLine("[WARNING]" & str)

            Case InfoType.ERROR
                System.Diagnostics.Trace.WriteLine("[ERROR]  " & str)

        End Select

        Return True
    End Function

    Public Shared Function WriteLineDebug(ByVal str As String) As Boolean
        Return WriteLine(str, InfoType.DEBUG)
    End Function

    Public Shared Function WriteLineError(ByVal str As String) As Boolean
        Return WriteLine(str, InfoType.ERROR)
    End Function

    Public Shared Function WriteLineWarning(ByVal str As String) As Boolean
        Return WriteLine(str, InfoType.WARNING)
    End Function

    Public Shared Property IsDebug() As Boolean
        Get
            Return _IsDebug
        End Get
        Set(ByVal value As Boolean)
            _IsDebug = value
        End Set
    End Property

    Public Shared ReadOnly Property LogFileName() As String
        Get
            Return _logfile
        End Get
    End Property

End Class 'end class
