' Converts V20 user-authentication settings to V50 by passing them through three stages in a fixed
' order: V20 to V23, V23 to V30, then V30 to V50. Each stage's result is the next stage's input.
' The two middle stages get Nothing as their destination, so each builds its own object. Only the
' last stage receives the caller's dest.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23Convert = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V50Convert = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20toV50.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As V20.Device.UserAuth.CAuthSetting, ByRef dest As V50.Device.UserAuth.CAuthSetting) As V50.Device.UserAuth.CAuthSetting
            ' The order of the nested calls is fixed, because each stage accepts only the type the
            ' previous stage returns. The caller's dest is used only by the V30 to V50 call, and
            ' that call's return value is what this method returns.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert....CActiveDirectoryDomainInfo value</summary>
        Public Shared Function ConvertList(ByVal source As V20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This uses the same three-stage chain as ConvertItem. Only the final V30 to V50 step
            ' receives dest, and its result is returned unchanged.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function
    End Class
End Namespace
