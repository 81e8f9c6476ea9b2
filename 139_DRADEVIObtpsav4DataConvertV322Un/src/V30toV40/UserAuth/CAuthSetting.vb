' Converts V30 authentication settings into the V40 model by delegating to CAuthSetting under
' DataConvertV40.UnityToUnity. ConvertItem maps the whole setting, and three ConvertList overloads
' handle directory-domain and server entries. Each method forwards its arguments unchanged and
' returns the target's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V30toV40.UserAuth
Public Class CAuthSetting


    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function


    ''' <summary>
    ''' This overload is chosen when a second, ByRef V40 CActiveDirectoryDomainInfo is supplied, and
    ''' it returns that domain-info type rather than CAuthenticationServerInfo.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef objV40ActiveDirectoryDomainInfo As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo, objV40ActiveDirectoryDomainInfo)
    End Function

    Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As CAuthenticationServerInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
    End Function

    ''' <summary>
    ''' Overloads are picked by argument list. ConvertList(domainInfo) lands here and yields
    ''' CAuthenticationServerInfo, ConvertList(domainInfo, dest) takes the two-argument form, and
    ''' ConvertList(serverSetting) takes the CServerSetting form.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CAuthenticationServerInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
    End Function

End Class
End Namespace
