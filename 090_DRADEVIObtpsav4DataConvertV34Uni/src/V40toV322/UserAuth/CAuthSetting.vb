' Converts V40 user authentication settings to the V322 model by forwarding each call to the
' same-named class under DataConvertV322.UnityToUnity.V40toV322.UserAuth. The three ConvertList
' overloads differ only in their parameters, and the compiler chooses one from the argument types
' and count.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common

Namespace V40toV322.UserAuth
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef, so a replacement object made by the converter reaches the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This is the only ConvertList overload with a destination, and it takes it ByRef, so an
        ''' object the converter assigns there reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV40ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV322ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(objV40ActiveDirectoryDomainInfo, objV322ActiveDirectoryDomainInfo)
        End Function

        ''' <summary>
        ''' Maps a V40 server setting to V322 authentication server info. The overload below builds
        ''' the same V322 type from Active Directory domain info instead.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
        End Function

        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
        End Function
    End Class
End Namespace
