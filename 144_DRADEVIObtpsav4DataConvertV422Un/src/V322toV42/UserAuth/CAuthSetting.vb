' Adapts V322 user-authentication settings to their V42 form. Each conversion call is handed to
' the matching CAuthSetting method in the DataConvertV42 UnityToUnity V322toV42 namespace, and
' that result is returned unchanged. Callers can stay in this namespace while the field mapping
' lives in the library. SetEditFlag is the only logic kept here.
Namespace V322toV42.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting) _
           As bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting

        ConvertItem = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' Two ConvertList overloads take CActiveDirectoryDomainInfo. This one also takes a dest and
    ''' returns the same domain-info type. The one-argument overload returns a
    ''' CAuthenticationServerInfo instead, so the argument count decides the result type.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                       ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ConvertList = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source, dest)

    End Function

    Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting) _
           As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ConvertList = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source)

    End Function

    Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
           As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo

        ConvertList = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CAuthSetting.ConvertList(source)

    End Function

    ''' <summary>
    ''' Rewrites the caller's variable in place: Modified becomes Appended. Any other value,
    ''' Appended included, is left untouched.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag)

        Select Case enmEditFlag
            Case bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                enmEditFlag = bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
        End Select

    End Sub

End Class
End Namespace
