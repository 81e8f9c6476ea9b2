
' Converts v30 user authentication settings to v32 through the class of the same name under
' DataConvertV32.UnityToUnity. Three ConvertList overloads handle domain and server data. One
' fills a v32 CActiveDirectoryDomainInfo. The other two turn a v30 CServerSetting or a v30
' CActiveDirectoryDomainInfo into a v32 CAuthenticationServerInfo.
Namespace V30toV32.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This overload is chosen when a ByRef v32 destination is passed along with the domain
        ''' info. Passing only the v30 domain info picks the last overload instead, which yields a
        ''' CAuthenticationServerInfo rather than a domain info.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV32ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo, objV32ActiveDirectoryDomainInfo)
        End Function

        ''' <summary>
        ''' Overloads are picked by argument type, and a v30 CServerSetting lands here. As a result,
        ''' two different v30 source types both come back as the same v32 CAuthenticationServerInfo
        ''' type.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ServerSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
        End Function

        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
        End Function

    End Class
End Namespace
