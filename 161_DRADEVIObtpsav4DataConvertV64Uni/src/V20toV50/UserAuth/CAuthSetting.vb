' Converts v2.0 user-authentication settings and Active Directory domain info to v5.0 by chaining
' three converters: V20toV23, V23toV30 and V30toV50. Each method returns what the last stage
' returns.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter


Namespace V20toV50.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
        ' The call is evaluated inside out. The two intermediate calls get Nothing as destination,
        ' so a dest object the caller prepared is handed only to V30toV50.
        Return V30toV50.UserAuth.CAuthSetting.ConvertItem( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' デバイスユーザの認証パラメータのActiveDirectoryドメイン情報を変換する
    ''' </summary>
    ''' <param name="source">ActiveDirectoryドメイン情報（変換前）</param>
    ''' <param name="dest">ActiveDirectoryドメイン情報（変換後）</param>
    ''' <returns>ActiveDirectoryドメイン情報（変換後）クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Same three-stage chain for the domain info; the v2.3 and v3.0 objects produced in
        ' between are not returned to the caller.
        Return V30toV50.UserAuth.CAuthSetting.ConvertList( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
