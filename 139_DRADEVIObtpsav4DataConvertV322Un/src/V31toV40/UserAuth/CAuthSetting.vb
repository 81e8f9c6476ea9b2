Namespace V31toV40.UserAuth
''' <summary>
''' Forwards authentication-setting conversion to the V40 converter. The three ConvertList overloads
''' differ by parameter types and count.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' [Method]Convert V31 item data to V40 item
    ''' </summary>
    ''' <param name="source">V31 item data</param>
    ''' <param name="dest">V40 item data</param>
    ''' <returns>V40 item data</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem( _
        ByVal source As v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting

        Dim item As v4.DataObjectV40.Device.UserAuth.CAuthSetting = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)

        Return item

    End Function

    ''' <summary>
    ''' [Method]Convert V31 collection to V40 collection different step
    ''' </summary>
    ''' <param name="objV31ActiveDirectoryDomainInfo">Active directory settings information</param>
    ''' <param name="objV40ActiveDirectoryDomainInfo">Active directory settings information</param>
    ''' <returns>V40 collection</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
        ByVal objV31ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef objV40ActiveDirectoryDomainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As  _
        v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' This two-argument overload keeps the CActiveDirectoryDomainInfo type. It may replace the
        ' caller's ByRef destination.
        Dim domainInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CAuthSetting.ConvertList(objV31ActiveDirectoryDomainInfo, objV40ActiveDirectoryDomainInfo)

        Return domainInfo
    End Function

    ''' <summary>
    ''' [Method]Convert V31 collection to V40 collection different step
    ''' </summary>
    ''' <param name="objV30ServerSetting">Active directory settings information</param>
    ''' <returns>V40 collection</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
    ByVal objV30ServerSetting As v3.DataObjectV31.Device.UserAuth.Parameter.CServerSetting) As  _
    v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' A V31 CServerSetting converts to CAuthenticationServerInfo, the same V40 type the
        ' single-argument domain overload returns.
        Dim objV40CAuthenticationServerInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CAuthSetting.ConvertList(objV30ServerSetting)

        Return objV40CAuthenticationServerInfo
    End Function

    ''' <summary>
    ''' [Method]Convert V31 collection to V40 collection different step
    ''' </summary>
    ''' <param name="objV30ActiveDirectoryDomainInfo">Active directory settings information</param>
    ''' <returns>V40 collection</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList( _
    ByVal objV30ActiveDirectoryDomainInfo As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As  _
    v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ' With the same source type as the two-argument overload but no destination, this returns
        ' a CAuthenticationServerInfo instead. Passing or omitting the second argument picks the
        ' result type.
        Dim objV40CAuthenticationServerInfo As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthenticationServerInfo = v4.DataConvertV40.UnityToUnity.V31toV40.UserAuth.CAuthSetting.ConvertList(objV30ActiveDirectoryDomainInfo)

        Return objV40CAuthenticationServerInfo
    End Function

End Class
End Namespace
