Imports DRADEVIO.bt.psa.v4.Object.DeviceInfo.Admin
Imports DRADEVIO.bt.psa.v4.Object.DeviceInfo.Auth
Imports DRADEVIO.bt.psa.v4.Object.DeviceInfo.Abbr
Namespace Communication
    ''' <summary>
    ''' MFP情報取得設定するテストプラグインのクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAccessMfp

#Region "入力コード"
        ''' <summary>
        ''' 入力情報選択（管理）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Admin
            ''' <summary>
            ''' Members take implicit values 0, 1 and 2 in this order, so a variable never assigned
            ''' holds FromDevice (0); reordering members changes the numbers.
            ''' </summary>
            FromDevice
            FromCashFile
            NoSetting 'Default値
        End Enum
        ''' <summary>
        ''' 入力情報選択（認証）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Auth
            ''' <summary>
            ''' Same members and numbering as Admin.
            ''' </summary>
            FromDevice
            FromCashFile
            NoSetting 'Default値
        End Enum
        ''' <summary>
        ''' 入力情報選択（よく使う機能）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum Abbr
            FromDevice
            FromCashFile
            NoSetting 'Default値
        End Enum


#End Region

    End Class
End Namespace
