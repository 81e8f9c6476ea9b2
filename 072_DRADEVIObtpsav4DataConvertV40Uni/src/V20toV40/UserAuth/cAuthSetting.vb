' Converts V20 authentication settings and Active Directory domain information to V40 by running
' each value through three existing converters in turn: V20 to V23, V23 to V30, then V30 to V40.
' The two intermediate stages are called with Nothing as their destination. Only the last stage
' receives the caller's dest, so neither intermediate object reaches the caller.
Namespace V20toV40.UserAuth

''' <summary>
''' 認証設定データの変換クラス
''' </summary>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定(V20)をV23、V30を経由してV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim ret As v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' The inner V20-to-V23 call runs first and its result feeds straight into the V23-to-V30
        ' call; the V23 result is not kept anywhere.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(retV30, dest)
        Return ret
    End Function

    ''' <summary>
    ''' ActiveDirectoryドメイン情報(V20)をV23、V30を経由してV40に変換する
    ''' </summary>
    ''' <param name="source">変換元データ(V20)</param>
    ''' <param name="dest">変換先データ(V40)</param>
    ''' <returns>変換後データ(V40)</returns>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim ret As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim retV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Same three-stage order as ConvertItem, applied to the domain information type; dest is
        ' used only by the next line.
        retV30 = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
        ret = v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(retV30, dest)
        Return ret
    End Function
End Class
End Namespace
