' Converts user-authentication settings from V3.1 to V2.0 by nesting three one-step converters
' (V3.1→V3.0, V3.0→V2.3, V2.3→V2.0). The innermost call runs first, so each stage receives the
' previous stage's output.
Namespace V31toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' The two intermediate steps are given Nothing as their destination. Only the last step
        ''' receives the caller's dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DataConvertV31.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function
    End Class
End Namespace
