Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CommandData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace Communication

    ''' <summary>
    ''' MFPとの通信クラス
    ''' </summary>
    ''' <remarks>
    ''' 各機能の通信実装クラスは、通信部の実装を行う。本クラスを継承して実装のこと。
    ''' </remarks>
    Public Class CAccessMfp

        ''' <summary>
        ''' 要求項目の抽象定数定義
        ''' </summary>
        ''' <remarks>通信を行わない項目に指定</remarks>
        Public Enum Abbr
            ''' <summary>
            ''' MFPより取得する情報
            ''' </summary>
            FromDevice = 0
            ''' <summary>
            ''' ローカルファイルより取得する情報
            ''' </summary>
            FromCashFile = 1
            ''' <summary>
            ''' 設定情報なし
            ''' </summary>
            NoSetting = 2
        End Enum

        ''' <summary>
        ''' 要求項目の管理者認証定数定義
        ''' </summary>
        ''' <remarks>Client/ServerともにHTTP通信を行う</remarks>
        Public Enum Admin
            ''' <summary>
            ''' MFPより取得する情報
            ''' </summary>
            FromDevice = 0
            ''' <summary>
            ''' ローカルファイルより取得する情報
            ''' </summary>
            FromCashFile = 1
            ''' <summary>
            ''' 設定情報なし
            ''' </summary>
            NoSetting = 2
        End Enum

        ''' <summary>
        ''' 要求項目のユーザー認証定数定義
        ''' </summary>
        ''' <remarks>Client/ServerとうもにHTTP通信を行う</remarks>
        Public Enum Auth
            ''' <summary>
            ''' MFPより取得する情報
            ''' </summary>
            FromDevice = 0
            ''' <summary>
            ''' ローカルファイルより取得する情報
            ''' </summary>
            FromCashFile = 1
            ''' <summary>
            ''' 設定情報なし
            ''' </summary>
            NoSetting = 2
        End Enum

    End Class

End Namespace
