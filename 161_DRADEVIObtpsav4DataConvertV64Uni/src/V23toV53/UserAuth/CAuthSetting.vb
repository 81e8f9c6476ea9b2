' Converts authentication settings and Active Directory domain info from V23 to V53 through a V30
' intermediate. The V30 library does the first step and the V64 library the second.
Imports DRADEVIO.bt.psa
Namespace V23toV53.UserAuth
    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' IsMonochrom plays no part in the V23 to V30 step and is handed only to the V30toV53
        ''' converter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            '2.1 -> 3.0
            Dim _Mid30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            '3.0 -> 5.3
            Return v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(_Mid30, dest, IsMonochrom)

        End Function
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Nothing is given as the V30 destination, so the caller's dest is touched only by the
            ' second call.
            Dim _mid30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            Return v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(_mid30, dest)
        End Function
    End Class


End Namespace
