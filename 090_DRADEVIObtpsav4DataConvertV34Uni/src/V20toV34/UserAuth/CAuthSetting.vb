Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV34.UserAuth
Public Class CAuthSetting

#Region "認証機能設定"
    Public Shared Function ConvertItem( _
            ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, _
            ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting

        Dim objDataTmp As DataObjectV30.Device.UserAuth.CAuthSetting
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
        DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem( _
        source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(objDataTmp, dest)
    End Function
#End Region

#Region "ActiveDirectoryドメイン情報"
    ''' <summary>
    ''' Despite its name, this takes a single domain-info object plus a ByRef dest rather than a
    ''' collection, and forwards dest only to the v3.0-to-v3.4 stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objDataTmp As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        objDataTmp = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
        DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
        Return DataConvertV34.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(objDataTmp, dest)
    End Function
#End Region

End Class
End Namespace
