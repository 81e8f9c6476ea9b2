' Converts user authentication settings and Active Directory domain info from V2.3 to V5.3. Each
' source first passes through DataConvertV30's V23toV30 converter with Nothing as the destination.
' That V3.0 result and the caller's dest then go to DataConvertV74's V30toV53 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV53.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DataObjectV53.Device.UserAuth.CAuthSetting
        ' IsMonochrom reaches only the V5.3 step, because the V3.0 conversion takes no such flag.
        Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV74.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

    End Function

End Class

End Namespace
