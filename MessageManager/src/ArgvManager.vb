''' <summary>
''' Turns a command-line argument array into a dictionary that maps each dash-prefixed switch, minus
''' its dash, to the last non-switch token that followed it, or Nothing if none did.
''' </summary>
Public Class ArgvManager

    Public Shared Function GetParameters(ByVal argv As String()) As Dictionary(Of String, String)
        Dim parameters As Dictionary(Of String, String) = Nothing

        Try
            Dim findKey As Boolean = False
            Dim key As String = Nothing

            parameters = New Dictionary(Of String, String)

            For Each pKey As String In argv
                ' Null or blank tokens are always skipped; one-character tokens are skipped only
                ' until the first switch appears.
                If pKey Is Nothing OrElse String.IsNullOrEmpty(pKey.Trim) OrElse (pKey.Length < 2 AndAlso Not findKey) Then
                    Continue For
                End If

                ' A repeated switch keeps its entry; later values for it are still read.
                If pKey(0) = "-"c Then
                    key = pKey.Substring(1)
                    If Not parameters.ContainsKey(key) Then
                        parameters.Add(key, Nothing)
                    End If
                    findKey = True
                ElseIf findKey AndAlso Not String.IsNullOrEmpty(key) Then
                    ' For -o a b, key o ends as b; tokens before any switch are ignored.
                    parameters(key) = pKey
                End If
            Next

        Catch ex As Exception
            LogManager.WriteLineError("Failed to parse argv, error:" & ControlChars.Lf & ex.Message)
        End Try

        Return parameters
    End Function

End Class 'end class
