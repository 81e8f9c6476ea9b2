' Passes v23 authentication settings and Active Directory domain information to the matching v3
' library converters, and returns their v30 results unchanged. No state is kept between calls.
Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Class for auth setting
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is handed on as given, so any v30 object the caller supplies reaches the
            ' library converter.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain-info object and passes dest through in the same way.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function
    End Class
End Namespace
