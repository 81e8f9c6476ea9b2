' Converts V74 authentication settings and Active Directory domain information to V23 by passing
' them through the V74-to-V30 converter and then the V30-to-V23 converter.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CAuthSetting,
                                       ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting,
                                       ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
        ' IsNeedTrack reaches only the V74-to-V30 stage. The V30 object is new on each call, and
        ' the caller's dest is handed to the V23 stage.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV74.UnityToUnity.V74toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV74.UnityToUnity.V74toV30.UserAuth.CAuthSetting.ConvertList(source))
    End Function
End Class
End Namespace
