' Converts V20 user-authentication settings and Active Directory domain info to the V53 form. Each
' value runs through three existing one-step converters in turn: V20 to V23, V23 to V30, then V30
' to V53. Each intermediate hop receives Nothing as its destination, so only the final hop sees
' the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Namespace V20toV53.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' IsMonochrome is consumed only by the last hop, because the V20-to-V23 and V23-to-V30
        ' steps take no such argument.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
    End Function

    Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
