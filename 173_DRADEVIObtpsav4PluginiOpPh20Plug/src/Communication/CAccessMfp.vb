' Declares three enums, Abbr, Auth and Admin, each offering the same three choices: FromDevice,
' FromCashFile and NoSetting.
Namespace Communication
    Public Class CAccessMfp
        Enum Abbr
            FromDevice
            FromCashFile
            NoSetting
        End Enum

        Enum Auth
            FromDevice
            FromCashFile
            NoSetting
        End Enum

        Enum Admin
            FromDevice
            FromCashFile
            NoSetting
        End Enum

    End Class

End Namespace
