' Declares three parallel enums, Auth, Admin and Abbr, each choosing where a processing step gets
' its settings.
Namespace Communication

    Public Class CAccessMfp
        '処理を実行する際の設定値読み込み方法列挙
        Enum Auth
            ''' <summary>
            ''' Each enum uses the same explicit values, 0 to 2, so the numbers match across the
            ''' three even though VB treats them as distinct types.
            ''' </summary>
            FromDevice = 0      'MFPから読み込む
            FromCashFile = 1    'キャッシュファイルから読み込む
            NoSetting = 2       '処理を実施しない
        End Enum

        '処理を実行する際の設定値読み込み方法列挙
        Enum Admin
            FromDevice = 0      'MFPから読み込む
            FromCashFile = 1    'キャッシュファイルから読み込む
            NoSetting = 2       '処理を実施しない
        End Enum

        '処理を実行する際の設定値読み込み方法列挙
        Enum Abbr
            FromDevice = 0      'MFPから読み込む
            FromCashFile = 1    'キャッシュファイルから読み込む
            NoSetting = 2       '処理を実施しない
        End Enum

    End Class


End Namespace
