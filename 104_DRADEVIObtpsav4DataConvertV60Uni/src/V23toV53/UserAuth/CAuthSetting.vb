' Converts user-authentication settings and Active Directory domain info from v2.3 to v5.3 in two
' chained steps. The v2.3 to v3.0 converter in v3.DataConvertV30 runs with Nothing as its dest.
' Its v3.0 result then goes to the v3.0 to v5.3 converter in v4.DataConvertV60.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V23toV53.UserAuth
Public Class CAuthSetting

#Region "Publicユôp"
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
        ' IsMonochrom goes only to the v5.3 step, because the v2.3 to v3.0 converter takes no such
        ' flag.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' As in ConvertItem, only the caller's dest reaches the v5.3 step; the v3.0 domain info is
        ' just the first call's return value.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function

#End Region

End Class
End Namespace
