' Converts V345 authentication settings and Active Directory domain info to V23 by chaining two
' converters: V345 to V30, then V30 to V23.
Imports DRADEVIO.bt.psa.v4
Namespace V345toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        ' The inner step is given Nothing as its target, so the caller's dest is handed only to
        ' the V30-to-V23 step.
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
    End Function
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CAuthSetting.ConvertList(source))
    End Function
End Class
End Namespace
