' Authentication settings and Active Directory domain info are converted from v2 to v34 through
' three chained converters. The intermediate stages are given Nothing, and only the last stage
' receives the caller's dest.
Namespace V20toV34.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV34.Device.UserAuth.CAuthSetting) As v4.DataObjectV34.Device.UserAuth.CAuthSetting
            ConvertItem = V30toV34.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' ConvertList takes and returns a single CActiveDirectoryDomainInfo, not a collection, and
        ''' forwards dest only to the v30 to v34 stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList = V30toV34.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
