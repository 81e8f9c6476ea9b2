' Exposes the v30-to-v42 conversions for user-authentication settings and their Active Directory
' domain and authentication-server parameters. Each public method passes its arguments unchanged
' to the member with the same name in DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting
' and returns that member's result. All mapping, defaults and Nothing handling therefore happen
' there. The class keeps no state, and its methods can be called in any order.
Namespace V30toV42.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert from Unity v30 to Unity v42.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            ' dest is forwarded exactly as received; because it is ByRef here as well, a reference
            ' that the callee replaces reaches the caller's variable whenever the callee also
            ' takes dest ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert domain info list from Unity v30 to Unity v42.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the only ConvertList overload that also takes a v42 destination object. The
            ' two one-argument overloads below are told apart from it and from each other purely
            ' by the parameter types at the call site.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function

        ''' <summary>
        ''' Convert server setting to authentication server info.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' This overload turns a v30 server setting into a v42 authentication server info.
            ' Passing a domain info instead selects the next overload, which has the same return
            ' type.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function

        ''' <summary>
        ''' Convert domain info to authentication server info.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' This overload maps a v30 domain info onto the same v42 authentication-server type
            ' that the server-setting overload produces.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.UserAuth.CAuthSetting.ConvertList(source)
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class
End Namespace
