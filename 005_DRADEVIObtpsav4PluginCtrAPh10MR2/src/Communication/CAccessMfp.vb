' Declares, inside CAccessMfp, three enumerations naming where a setting group is taken from: the
' device, a cache file, or nowhere.
Namespace Communication

    ''' <summary>
    ''' MFPへ実際にアクセスを行う。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAccessMfp

        ''' <summary>
        ''' Abbr, Admin and Auth list the same three members in the same order, so each name has
        ''' value 0, 1 or 2 in every one, yet they are distinct types.
        ''' </summary>
        Public Enum Abbr
            ''' <summary>機器から取得</summary>
            FromDevice
            ''' <summary>キャッシュファイルから取得</summary>
            FromCashFile
            ''' <summary>取得しない</summary>
            NoSetting
        End Enum
        Public Enum Admin
            ''' <summary>機器から取得</summary>
            FromDevice
            ''' <summary>キャッシュファイルから取得</summary>
            FromCashFile
            ''' <summary>取得しない</summary>
            NoSetting
        End Enum
        Public Enum Auth
            ''' <summary>機器から取得</summary>
            FromDevice
            ''' <summary>キャッシュファイルから取得</summary>
            FromCashFile
            ''' <summary>取得しない</summary>
            NoSetting
        End Enum


    End Class
End Namespace
