' Converts v2 authentication settings and Active Directory domain info to V4.2 by chaining the
' V20toV23, V23toV30 and V30toV42 converters. Each stage's return value becomes the next stage's
' input.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV42.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting
            ' The V2.3 and V3.0 intermediates start as Nothing and are passed only as
            ' destinations. The chain never reads them again.
            Dim objAuthSetting23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim objAuthSetting30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objAuthSetting23), objAuthSetting30), dest)
        End Function
        ''' <summary>
        ''' Despite its name, this converts one domain-info object, not a collection. It uses the
        ''' same three stages with Nothing intermediates, and only the final stage gets the caller's
        ''' ByRef dest.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objDomainInfo23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim objDomainInfo30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objDomainInfo23), objDomainInfo30), dest)
        End Function

    End Class
End Namespace
