''' <summary>
''' A queued row's conversion state. The values are the wParam of the MSG_CONVERTER_CHANGE message
''' (2026) that ConverterManager and the engine send to the row: 2 converting, 5 failed.
''' </summary>
Public Enum ConvertStates
    [DEFAULT] = 0
    ALLOWCONVERT = 1
    CONVERTING = 2
    STOPED = 3
    SUCCESS = 4
    FAILED = 5
    FORBIDDEN = 6
End Enum
