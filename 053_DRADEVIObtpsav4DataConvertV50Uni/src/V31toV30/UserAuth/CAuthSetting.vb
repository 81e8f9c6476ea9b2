' Passes v3.1 user authentication settings and joined-domain entries to the shared V31toV30
' converter and returns the v3.0 objects it produces, adding no mapping of its own.
Imports v3O30Dev = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v3C30Com = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30
Imports v3O31Dev = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports v4O50Dev = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports v4O50Com = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V31toV50.Common
Imports [Const] = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CConst


Namespace V31toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v3O31Dev.UserAuth.CAuthSetting, ByRef dest As v3O30Dev.UserAuth.CAuthSetting) As v3O30Dev.UserAuth.CAuthSetting

        ' dest is ByRef and is handed straight on, so whatever the shared ConvertItem assigns to
        ' the caller's variable reaches the caller unchanged.
        Return v3C30Com.UserAuth.CAuthSetting.ConvertItem(source,dest)
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoインスタンスを生成し返す
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>参加ドメイン設定</returns>
    Public Shared Function ConvertList(ByVal source As v3O31Dev.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                            As v3O30Dev.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Only source is taken, and the returned domain info comes entirely from the shared
        ' converter.
        Return v3C30Com.UserAuth.CAuthSetting.ConvertList(source)
    End Function

End Class
End Namespace
