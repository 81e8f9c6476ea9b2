Option Strict Off
Option Explicit On 
Imports System
Imports System.Resources

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Csv
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.SecurityData
Imports System.Runtime.CompilerServices
Namespace Communication
    ''' <summary>
    ''' Holds the enums that record where Abbr, Admin and Auth data came from: the device, a cache
    ''' file, or not set yet. All three list the same members in the same order, so each member has
    ''' the same value (0, 1, 2) in every enum. Reordering one breaks that match.
    ''' </summary>
    Public Class CAccessMfp

        ''' <summary>
        ''' Abbrデータ取得元区分
        ''' </summary>
        Public Enum Abbr
            ''' <summary>
            ''' 装置
            ''' </summary>
            FromDevice
            ''' <summary>
            ''' キャッシュファイル
            ''' </summary>
            FromCashFile
            ''' <summary>
            ''' 未設定
            ''' </summary>
            NoSetting
        End Enum

        ''' <summary>
        ''' Adminデータ取得元区分
        ''' </summary>
        Public Enum Admin
            ''' <summary>
            ''' 装置
            ''' </summary>
            FromDevice
            ''' <summary>
            ''' キャッシュファイル
            ''' </summary>
            FromCashFile
            ''' <summary>
            ''' 未設定
            ''' </summary>
            NoSetting
        End Enum


        ''' <summary>
        ''' Authデータ取得元区分
        ''' </summary>
        Public Enum Auth
            ''' <summary>
            ''' 装置
            ''' </summary>
            FromDevice
            ''' <summary>
            ''' キャッシュファイル
            ''' </summary>
            FromCashFile
            ''' <summary>
            ''' 未設定
            ''' </summary>
            NoSetting
        End Enum

    End Class
End Namespace
