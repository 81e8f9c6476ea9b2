
' Converts V3.0 user-authentication settings into V4.0 objects by passing each call unchanged to
' the DataConvertV40 converter, keeping no state here. ConvertList has three overloads. One fills
' a V4.0 domain-info destination, and two return a CAuthenticationServerInfo, built from server
' settings or from domain info respectively.
Namespace V30toV40.UserAuth
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef and handed on as the same variable, so a replacement object created by the
        ''' target can reach the caller's variable. The return value holds the result in every case.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Supplying the V4.0 domain-info destination as a second argument selects this overload.
        ''' The result keeps the domain-info type, unlike the one-argument form.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV40ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo, objV40ActiveDirectoryDomainInfo)
        End Function

        ''' <summary>
        ''' Server settings map to a CAuthenticationServerInfo rather than a server-setting object
        ''' of the same name.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ServerSetting As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
        End Function

        ''' <summary>
        ''' Same argument type as the two-argument overload, but with no destination. Here the
        ''' domain info becomes a CAuthenticationServerInfo, so the argument count alone changes the
        ''' result type.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
        End Function

    End Class
End Namespace
