' Converts v2.0 user-authentication settings and Active Directory domain info to v5.0 using three
' converters in turn: V20toV23, V23toV30 from bt.psa.v3.DataConvertV30, and V30toV50 from
' bt.psa.v4.DataConvertV69. Each stage reads the previous one's result. The first two get Nothing
' as destination, and only the last receives the caller's ByRef dest and supplies the return
' value.
Namespace V20toV50.UserAuth
    Public Class CAuthSetting

        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting) As bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(obj, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' The domain info is handled as one object, not a collection, and takes the same three
        ''' stages and destination rule as ConvertItem.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(obj, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(objV30, dest)
        End Function

    End Class
End Namespace
