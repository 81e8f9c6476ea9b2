' Converts V23 authentication settings and Active Directory domain info to V30 by passing each
' call unchanged to the V30 conversion library's V23toV30 CAuthSetting. The V23-to-V32
' CAuthSetting uses it as its first stage.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CAuthSetting_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports CAuthSetting_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfo_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports UserAuth_v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV30.UserAuth
    Public Class CAuthSetting

#Region "Convert to V30"
        ''' <summary>
        ''' dest goes ByRef into the library call, so an object the library assigns there reaches
        ''' the caller's variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CAuthSetting_v23, ByRef dest As CAuthSetting_v30) As CAuthSetting_v30
            Return UserAuth_v30.CAuthSetting.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo_v30) As CActiveDirectoryDomainInfo_v30
            Return UserAuth_v30.CAuthSetting.ConvertList(source, dest)
        End Function

#End Region

    End Class
End Namespace
