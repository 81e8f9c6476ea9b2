' Forwards conversion of authentication settings and their Active Directory domain info from the
' V23 objects to the V30 objects. It passes its arguments through to the V30 library and returns
' that library's result.
Namespace V23toV30.UserAuth
    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting) As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes one domain-info object and a destination, the same shape as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function
    End Class
End Namespace
