' Converts V23 authentication settings and Active Directory domain info to V613. It runs the v3
' V23-to-V30 converter and passes that result, with the caller's dest, to the v4 V30-to-V613
' converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V23toV613.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DataObjectV613.Device.UserAuth.CAuthSetting
            ' IsMonochrom is used only in the second stage, and the first stage gets Nothing as
            ' its destination.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Follows the same chain: dest is passed by reference to the second stage, and the
            ' converted domain info is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
    End Class

End Namespace
