' Converts version 3.0 authentication settings and Active Directory domain information to version
' 2.0. It first converts to version 2.3 with V30toV23, passing Nothing as the destination, then
' converts that result with V23toV20.
Namespace V30toV20.UserAuth
    Public Class CAuthSetting

        '   [CAuthSetting] Object Convert to Previous Version of Object
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), _
             dest)
        End Function

        ''' <summary>
        ''' The source is one domain-info object with no destination argument. It goes through the
        ''' same two stages, and the version 2.0 ConvertList supplies the returned object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
