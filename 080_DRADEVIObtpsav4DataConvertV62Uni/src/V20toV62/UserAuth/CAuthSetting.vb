' Converts v2.0 user-authentication settings and Active Directory domain info to V62. Each object
' passes through the v2.3 and v3.0 library converters, then this project's V30toV62 step, and only
' that final step receives the caller's dest.
Namespace V20toV62.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' IsMonochrome is used only by the final V62 step, because the earlier steps do not take it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV62.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.CAuthSetting
        Return V30toV62.UserAuth.CAuthSetting.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest, IsMonochrome)
    End Function

    Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return V30toV62.UserAuth.CAuthSetting.ConvertList(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
