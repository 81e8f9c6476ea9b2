' Forwards user authentication setting conversions from V32 to V40 objects to the same-named
' DataConvertV40 class. ConvertItem handles the whole setting, and three ConvertList overloads
' handle its Active Directory domain and server parts. Each passes its arguments on unchanged and
' returns the library's result.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40


Namespace V32toV40.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef here and in the library call, so if a new destination is made there, it
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The overloads are told apart by their parameters: a call with a V32 domain info and a
        ''' V40 destination binds here, while a call with the domain info alone binds to the
        ''' one-argument overload below, which returns an authentication server info instead.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV32ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV40ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CAuthSetting.ConvertList(objV32ActiveDirectoryDomainInfo, objV40ActiveDirectoryDomainInfo)
        End Function

        ''' <summary>For create object V40 to assign to Common.Parameter and Application.Parameter</summary>
        ''' <param name="objV30ServerSetting">Object will be converted</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV30ServerSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' This overload is chosen when the single argument is a V32 server setting.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)
        End Function
        ''' <summary>For create object V40 to assign to Common.Parameter and Application.Parameter</summary>
        ''' <param name="objV30ActiveDirectoryDomainInfo">Object will be converted</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV30ActiveDirectoryDomainInfo As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)
        End Function

    End Class

End Namespace
