Namespace V20toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' The first stage gets Nothing as its destination, so only the caller's dest reaches the
        ' last stage, and this method returns whatever that stage returns.
        Return V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' デバイスユーザの認証パラメータのActiveDirectoryドメイン情報を変換する
    ''' </summary>
    ''' <param name="source">ActiveDirectoryドメイン情報（変換前）</param>
    ''' <param name="dest">ActiveDirectoryドメイン情報（変換後）</param>
    ''' <returns>ActiveDirectoryドメイン情報（変換後）クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return V23toV30.UserAuth.CAuthSetting.ConvertList( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function

End Class
End Namespace
