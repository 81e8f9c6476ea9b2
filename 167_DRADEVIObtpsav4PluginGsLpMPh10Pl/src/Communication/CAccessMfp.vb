' Declares access-source enumerations for the address book, admin settings and authentication
' settings, each offering the same three choices: device data, cache file, or not set.
Namespace Communication

    ''' <summary>
    ''' The three enums share member names and default numbering (FromDevice 0, FromCashFile 1,
    ''' NoSetting 2) but are distinct types, so a numeric conversion between them maps each member
    ''' to its same-named counterpart only while that order is kept.
    ''' </summary>
    Public Class CAccessMfp

        ''' <summary>アクセス区分(アドレス帳)</summary>
        ''' <remarks></remarks>
        Public Enum Abbr

            ''' <summary>機器内データアクセス</summary>
            ''' <remarks></remarks>
            FromDevice

            ''' <summary>キャッシュアクセス</summary>
            ''' <remarks></remarks>
            FromCashFile

            ''' <summary>未設定</summary>
            ''' <remarks></remarks>
            NoSetting

        End Enum


        ''' <summary>アクセス区分(管理者設定)</summary>
        ''' <remarks></remarks>
        Public Enum Admin

            ''' <summary>機器内データアクセス</summary>
            ''' <remarks></remarks>
            FromDevice

            ''' <summary>キャッシュアクセス</summary>
            ''' <remarks></remarks>
            FromCashFile

            ''' <summary>未設定</summary>
            ''' <remarks></remarks>
            NoSetting

        End Enum


        ''' <summary>アクセス区分(認証設定)</summary>
        ''' <remarks></remarks>
        Public Enum Auth

            ''' <summary>機器内データアクセス</summary>
            ''' <remarks></remarks>
            FromDevice

            ''' <summary>キャッシュアクセス</summary>
            ''' <remarks></remarks>
            FromCashFile

            ''' <summary>未設定</summary>
            ''' <remarks></remarks>
            NoSetting

        End Enum


    End Class


End Namespace
