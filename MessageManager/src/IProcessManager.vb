''' <summary>
''' Declares operations to show, hide and update a progress display's title, text, value and
''' maximum.
''' </summary>
Public Interface IProcessManager
    Sub DisplayProcesser()
    Sub HideProcesser()

    Sub SetMaxValue(ByVal val As Int32)
    Sub SetProcessText(ByVal str As String)
    Sub SetProcessTitle(ByVal str As String)
    Sub SetValue(ByVal val As Int32)

    Property CanStop() As Boolean
End Interface
