
' Relays user authentication settings to DataConvertV31. ConvertItem handles a CAuthSetting, and
' two ConvertList overloads handle the Active Directory domain info and the authentication server
' info parameter objects. The overloads differ only in parameter type, so the compile-time type of
' the argument chooses which target overload runs.
Namespace V31toV30.UserAuth
    ''' <summary>
    ''' Forwards to the v3 DataConvertV31 class of the same name.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. A replacement assigned by the target reaches the caller only if the
        ''' target also takes it ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        Public Overloads Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

        Public Overloads Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthenticationServerInfo) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
