' Forwards V23-to-V41 authentication-setting and Active Directory domain-info conversions directly
' to the UnityToUnity V23toV41 UserAuth CAuthSetting converter. Unlike the V40 path, no V30
' intermediate is built here.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V23toV41.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V23.Device.UserAuth.CAuthSetting, ByRef dest As V41.Device.UserAuth.CAuthSetting) As V41.Device.UserAuth.CAuthSetting

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' dest is passed ByRef straight through, so the caller sees any reference the delegate
        ''' assigns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return V4.DataConvertV41.UnityToUnity.V23toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

    End Class
End Namespace
