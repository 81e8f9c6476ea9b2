' Converts V2.0 authentication settings and their Active Directory domain information to V3.2 in
' three chained stages: V2.0 to V2.3, V2.3 to V3.0, then V3.0 to V3.2. The two earlier stages
' receive Nothing as their destination. The caller's ByRef destination reaches only the
' V3.0-to-V3.2 call.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V20toV32.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Return V30toV32.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain information follows the same chain, so it can be converted without
            ' converting a whole authentication setting.
            Return V30toV32.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
