' Converts V23 user authentication settings and Active Directory domain info to V401 by forwarding
' each call unchanged to the DataConvertV401 V23toV401 converter of the same name.
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401
Namespace V23toV401.UserAuth
    Public Class CAuthSetting


        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV401.Device.UserAuth.CAuthSetting) As v4.DataObjectV401.Device.UserAuth.CAuthSetting
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite its name, this takes a single domain info object rather than a collection, and
        ''' passes the caller's dest through ByRef.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

    End Class
End Namespace
