' Converts authentication settings and their Active Directory domain info from V23 to V34 by
' running the V23toV30 CAuthSetting converter and passing its output to the V30toV34 one. Neither
' method keeps state, and the V30 object exists only for one call.
Namespace V23toV34.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertItem(tempItem, dest)

        Return destItem
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain info passes through the V30 model with no destination. Only the caller's
        ' dest, passed ByRef, reaches the V30toV34 step, which produces the returned value.
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.UserAuth.CAuthSetting.ConvertList(tempItem, dest)

        Return destItem
    End Function


End Class
End Namespace
