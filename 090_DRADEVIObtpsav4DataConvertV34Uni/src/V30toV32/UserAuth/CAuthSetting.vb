' Converts V3.0 user authentication settings to V3.2 by delegating each call to
' v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting and returning its result
' unchanged. The three ConvertList overloads are told apart only by their parameters. One fills a
' V3.2 Active Directory domain info object. The other two build V3.2 authentication server info,
' one from V3.0 server settings and one from V3.0 Active Directory domain info.
Namespace V30toV32.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                     , ByRef dest As v3.DataObjectV32.Device.UserAuth.CAuthSetting) As v3.DataObjectV32.Device.UserAuth.CAuthSetting
            Dim result As v3.DataObjectV32.Device.UserAuth.CAuthSetting = _
                    v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

            Return result
        End Function

        ''' <summary>
        ''' Passing a V3.2 domain info object ByRef selects this overload, which yields domain info.
        ''' Passing only the V3.0 object selects the last overload instead, which yields
        ''' authentication server info.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           , ByRef objV32ActiveDirectoryDomainInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim result As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo _
                                                                                      , objV32ActiveDirectoryDomainInfo)
            Return result
        End Function


        ''' <summary>
        ''' The V3.0 server setting type maps to the V3.2 authentication server info type, whose
        ''' name differs from the source type.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                            As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim objV32AuthenticationServerInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo = _
            v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
            Return objV32AuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Same source type as the first ConvertList, but with no destination argument. The result
        ''' is authentication server info rather than domain info.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim objV32AuthenticationServerInfo As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthenticationServerInfo = v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
            Return objV32AuthenticationServerInfo
        End Function
    End Class


End Namespace
