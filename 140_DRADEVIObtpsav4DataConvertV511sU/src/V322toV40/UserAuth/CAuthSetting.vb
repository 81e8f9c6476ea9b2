' Converts V322 user-authentication settings, and the Active Directory domain parameter they
' carry, into V40 types. It does this through two stateless pass-through calls into the
' UnityToUnity V322toV40 UserAuth namespace.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V322toV40.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' dest is ByRef, so a replacement assigned by the delegated call can reach the caller. The
    ''' converted object is also returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V322.Device.UserAuth.CAuthSetting, ByRef dest As V40.Device.UserAuth.CAuthSetting) As V40.Device.UserAuth.CAuthSetting
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(source, dest))
    End Function

    ''' <summary>
    ''' Takes one domain-info parameter object and returns the delegated conversion result as it
    ''' comes back.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertList(source))
    End Function

End Class
End Namespace
