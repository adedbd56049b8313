''' <summary>
''' Severity levels that LogManager.WriteLine turns into bracketed line prefixes.
''' </summary>
Public Enum InfoType
    DEBUG = 0
    INFO = 1
    WARNING = 2
    [ERROR] = 3
End Enum
