' Declares, inside CAccessMfp, three separate enumerations, Admin, Auth and Abbr, with identical
' members. Per their comments, these choose whether data is taken from the device, from the PC, or
' not taken.
Namespace Communication
    Public Class CAccessMfp
        Public Enum Admin
            '装置から取得
            FromDevice
            '本体PCから取得
            FromCashFile
            '取得しない
            NoSetting
        End Enum

        Public Enum Auth
            '装置から取得
            FromDevice
            '本体PCから取得
            FromCashFile
            '取得しない
            NoSetting
        End Enum

        Public Enum Abbr
            '装置から取得
            FromDevice
            '本体PCから取得
            FromCashFile
            '取得しない
            NoSetting
        End Enum

    End Class
End Namespace
