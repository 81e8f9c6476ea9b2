' Downgrades V3.0 authentication settings and Active Directory domain information to V2.0. Each is
' first converted to V2.3 with the V30toV23 converter, then to V2.0 with the V23toV20 converter.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V30toV20.UserAuth
Public Class CAuthSetting
#Region "Convert 23 to 20"

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
        ' Only the final stage sees the caller's ByRef dest; the V2.3 step receives Nothing.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' No destination is taken, so the returned object comes straight from the V2.0 stage.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV60.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
    End Function

#End Region

End Class
End Namespace
