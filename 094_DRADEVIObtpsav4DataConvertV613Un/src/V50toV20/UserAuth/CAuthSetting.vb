' Converts user-authentication settings from the V50 data model down to V20 by chaining three
' one-step converters: V50 to V30, then V30 to V23, then V23 to V20. Only the last stage receives
' the caller's destination, and the earlier stages get Nothing.
Namespace V50toV20.UserAuth

    Public Class CAuthSetting

#Region "Common"

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                   ByRef dest As V2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) _
                                   As V2.DataObject.Device.UserAuth.CAuthSetting

            ' IsNeedTrack reaches only the first stage; the V30-to-V23 and V23-to-V20 steps are
            ' given no such flag.
            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(
                UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As V4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                 As V2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return V2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(
                DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
                DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function

#End Region

    End Class

End Namespace
