' Converts user-authentication settings and Active Directory domain information from V23 to V70
' via V30. Each method chains the V23toV30 converter into the V30toV70 one.
Imports DRADEVIO.bt.psa
Namespace V23toV70.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsMonochrom is given only to the V30toV70 step, so the V23toV30 step converts without
        ''' the monochrome flag.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV70.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV70.Device.UserAuth.CAuthSetting
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CAuthSetting.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest, IsMonochrom)
        End Function
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v4.DataConvertV70.UnityToUnity.V30toV70.UserAuth.CAuthSetting.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
    End Class
End Namespace
