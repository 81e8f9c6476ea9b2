' Converts V20 user-authentication settings to the V53 layout by passing each object through three
' stages in order. The stages are V20 to V23, then V23 to V30, then V30 to V53, and each stage's
' result feeds the next.
Namespace V20toV53.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
            ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

        ' Both earlier stages get Nothing as their destination. Only the final V30 to V53 stage
        ' receives the caller's dest and the monochrome flag.
        Dim v30Set As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem( _
                v30Set, dest, IsMonochrome)

    End Function

    Public Shared Function ConvertList( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' The domain info goes through the same three-stage chain, but no flag is passed to the
        ' final stage.
        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList( _
                v30Set, dest)

    End Function
End Class
End Namespace
