' Converts user authentication settings and Active Directory domain info from v2 to V322 by
' passing each value through the V20toV23, V23toV40 and V40toV322 converters in that order. The
' intermediate stages get Nothing as destination; the caller's dest reaches only the last stage.
Namespace V20toV322.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV322.Device.UserAuth.CAuthSetting) As v4.DataObjectV322.Device.UserAuth.CAuthSetting
        Return UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Unlike the Admin list converters, this one takes a destination, which is passed to the final
    ''' stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
