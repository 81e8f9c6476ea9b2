' Converts authentication settings and Active Directory domain info from the V20 model to V50 by
' nesting three converters. V20→V23 runs first, then V23→V30, then V30→V50. Each earlier stage is
' called with a Nothing destination, so only the final stage sees the caller's destination, and
' the result of that last call is what is returned.
Namespace V20toV50.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV50.Device.UserAuth.CAuthSetting) As v4.DataObjectV50.Device.UserAuth.CAuthSetting
        'Convert V2 -> V50
        'Call v23to30
        Return v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' The domain info takes the same three hops, and dest is passed only to the V30→V50
    ''' ConvertList.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        'Call v23to30
        Return v4.DataConvertV74.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
