' Converts user-authentication settings and Active Directory domain info from V23 to V53. It runs
' the DataConvertV30 V23-to-V30 converter and passes that V30 result to the DataConvertV61
' V30-to-V53 converter. The intermediate V30 object lives only for one call.
Namespace V23toV53.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' IsMonochrom affects only the V30-to-V53 stage, because the V23-to-V30 stage receives no
        ''' such flag.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim tmpDest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tmpV23, tmpDest)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(tmpV30, dest, IsMonochrom)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim tmpV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The V30 stage starts from a Nothing destination, and its return value, not tmpDest,
            ' is what the V53 stage converts.
            Dim tmpDest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tmpV23, tmpDest)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(tmpV30, dest)
        End Function
    End Class
End Namespace
