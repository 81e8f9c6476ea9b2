' Converts user authentication settings and Active Directory domain information from 2.3 to 4.0 by
' running the V23toV30 converter first and then the V30toV40 converter on its result. Both methods
' keep this order and hold no state.
Namespace V23toV40.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) _
                                       As v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim src As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
        Dim result As v4.DataObjectV40.Device.UserAuth.CAuthSetting
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' The 3.0 stage is given Nothing rather than an existing object, while the caller's dest
        ' reaches only the 3.0 to 4.0 stage, whose return value is passed back as is.
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(v30Item, dest)
        Return result
    End Function

    ''' <summary>
    ''' Converts one Active Directory domain info object, taking and forwarding a destination
    ''' exactly as ConvertItem does.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                       As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim src As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
        Dim result As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim v30Item As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim v30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(v30Item, dest)
        Return result
    End Function

End Class
End Namespace
