' Converts V23 user authentication settings to V30 by forwarding to
' psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting. The whole setting goes
' through ConvertItem, and the Active Directory domain information parameter goes through
' ConvertList.
Namespace V23toV30.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                           ) As psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Despite its name, this handles a single domain-info object with a caller-supplied dest,
        ''' and both are forwarded unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function
    End Class
End Namespace
