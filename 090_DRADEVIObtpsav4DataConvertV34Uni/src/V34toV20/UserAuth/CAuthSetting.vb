' Converts V3.4 user authentication settings and Active Directory domain info to V2.0 by chaining
' the V3.4 to V3.0, V3.0 to V2.3 and V2.3 to V2.0 converters. Each method only composes these
' calls and keeps no state.
Option Strict On
Option Explicit On 

Namespace V34toV20.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) _
        As v2.DataObject.Device.UserAuth.CAuthSetting
            Dim v23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Both intermediate steps receive Nothing as their destination, so the caller's dest,
            ' passed by reference, reaches only the final V2.3 to V2.0 step.
            v23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(V34toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

            ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(v23, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            v23 = V30toV23.UserAuth.CAuthSetting.ConvertList(V34toV30.UserAuth.CAuthSetting.ConvertList(source))

            ConvertList = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(v23)
        End Function

    End Class
End Namespace
