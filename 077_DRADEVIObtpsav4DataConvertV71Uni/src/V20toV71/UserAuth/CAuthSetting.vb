' Converts v2 user authentication settings and Active Directory domain information to V71 by
' chaining the V20toV23, V23toV30 and V30toV71 converters.
Namespace V20toV71.UserAuth

    ''' <summary>
    ''' CAuthSetting の概要の説明です
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV71.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV71.Device.UserAuth.CAuthSetting

            ' The monochrome flag reaches only the last stage. That stage is also the only one
            ' given the caller's dest; earlier stages get Nothing.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Converts one Active Directory domain info object through the same three stages as
            ' ConvertItem, with dest given only to the final one.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
