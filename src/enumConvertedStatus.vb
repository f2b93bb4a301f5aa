''' <summary>
''' Conversion states: none, waiting, succeeded, failed or converting, stored as 0 to 4.
''' </summary>
Public Enum enumConvertedStatus
    None = 0

    Wait = 1

    Success = 2

    Failed = 3

    Converting = 4
End Enum
