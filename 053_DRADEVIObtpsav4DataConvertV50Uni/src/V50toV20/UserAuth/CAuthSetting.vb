' Converts a V50 authentication setting and an Active Directory domain list to V20 by passing them
' through the V50-to-V30, V30-to-V23 and V23-to-V20 converters in turn. Intermediate results start
' as Nothing, and only the last hop receives the caller's dest.
Namespace V50toV20.UserAuth
''' <summary>
''' CAuthSettingクラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元　CAuthSetting</param>
    ''' <param name="dest">変換先　CAuthSetting</param>
    ''' <param name="IsNeedTrack">部門管理必要なし true:追加する</param>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

        Dim resultV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' IsNeedTrack reaches only this first hop. The later converters take no such flag, so its
        ' effect must already be present in resultV30.
        resultV30 = V50toV30.UserAuth.CAuthSetting.ConvertItem(source, resultV30, IsNeedTrack)
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        resultV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(resultV30, resultV23)
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = Nothing
        ' dest is not created here when it is Nothing, so how a Nothing dest is handled depends on
        ' the V23-to-V20 converter.
        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(resultV23, dest)
        Return resultV20

    End Function

    ''' <summary>
    ''' 認証設定 一覧変換処理(Kerberos ActiveDirectoryドメイン設定一覧)
    ''' </summary>
    ''' <param name="source">変換元　ドメイン設定一覧</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The inner call's result goes straight into the outer one, so no intermediate V30 list is
        ' kept.
        Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
        Dim resultV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        resultV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(resultV23)
        Return resultV20
    End Function

End Class
End Namespace
