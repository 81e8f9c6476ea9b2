' Lists five card states, with None as the zero default.
Namespace RTUAFileLib.Data
    Public Enum CardStatus
        None
        Selected
        Registered
        Duplicated
        Invalidity
    End Enum
End Namespace
