' Three parallel enums share identical values: 0 for from the device, 1 for from the cache file
' and 2 for no setting.
Namespace Communication
    Public Class CAccessMfp
        Public Enum Abbr
            FromDevice = 0
            FromCashFile = 1
            NoSetting = 2
        End Enum

        Public Enum Auth
            FromDevice = 0
            FromCashFile = 1
            NoSetting = 2
        End Enum

        Public Enum Admin
            FromDevice = 0
            FromCashFile = 1
            NoSetting = 2
        End Enum
    End Class
End Namespace
