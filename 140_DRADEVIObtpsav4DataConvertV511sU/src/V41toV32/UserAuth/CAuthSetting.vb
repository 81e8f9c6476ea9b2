' Converts user authentication settings from V41 to V32 objects by delegating to
' ConvertUserAuth.CAuthSetting. ConvertItem handles the full CAuthSetting together with its
' destination object. ConvertList handles a single CActiveDirectoryDomainInfo parameter object.
' Neither method keeps state or alters the delegate's result.
Imports V32UserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Parameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports V41UserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports V41Parameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports ConvertUserAuth = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV32.UserAuth

Namespace V41toV32.UserAuth

Public Class CAuthSetting

#Region " Public Methods "

    ' ********************************************************************************
    '！ <メソッド> 
    '！ 機能    : 認証設定情報のEnterprise 用⇒Unity 用変換 
    '！ 返り値  : Unity 用の認証設定情報 
    '！ 引数    : source As CAuthSetting       変換元(Enterprise 用)の認証設定情報 
    '　　　　　　ByRef dest As CAuthSetting 変換先(Unity 用)の認証設定情報 
    ' ********************************************************************************
    Public Shared Function ConvertItem(ByVal source As V41UserAuth.CAuthSetting, ByRef dest As V32UserAuth.CAuthSetting) As V32UserAuth.CAuthSetting
        ' The V32 result comes from the delegate; dest is forwarded with the source rather than
        ' filled in here.
        ConvertItem = ConvertUserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ' ********************************************************************************
    '！ <メソッド> 
    '！ 機能    : アクティ認証設定をEnterprise用⇒Unity用変換
    '！ 返り値  : Unity用のアクティ認証設定
    '！ 引数    : source アクティ認証設定
    ' ********************************************************************************
    Public Shared Function ConvertList(ByVal source As V41Parameter.CActiveDirectoryDomainInfo) As V32Parameter.CActiveDirectoryDomainInfo
        ' The argument and the result are single CActiveDirectoryDomainInfo objects, passed
        ' straight through to the delegate's ConvertList.
        ConvertList = ConvertUserAuth.CAuthSetting.ConvertList(source)
    End Function

#End Region


End Class
End Namespace
