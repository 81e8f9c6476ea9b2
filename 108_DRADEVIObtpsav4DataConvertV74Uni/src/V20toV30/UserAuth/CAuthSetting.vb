' Upgrades authentication settings and Active Directory domain info from the V20 data model to V30
' in two hops. The V20→V23 converter runs first, and its result feeds the V23→V30 converter of the
' same name, which is the only stage that receives the caller's destination.
Namespace V20toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' The V23 intermediate gets Nothing as its destination, so the caller never sees it.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return v4.DataConvertV74.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function
End Class
End Namespace
