' Converts v4.21 user-authentication settings and Active Directory domain information to v2.3. It
' runs the V421toV30 converter and passes its v3.0 result to the V30toV23 converter.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V421toV23.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting) As v2.DataObjectV23.Device.UserAuth.CAuthSetting
        ' The v3.0 intermediate is requested with Nothing as destination, while the caller's ByRef
        ' dest goes only to the final step.
        Dim DATA As v3.DataObjectV30.Device.UserAuth.CAuthSetting = v4.DataConvertV422.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DATA, dest)
    End Function

    ''' <summary>
    ''' ConvertList takes a single domain-info object, not a collection. It returns the V30toV23
    ''' result and takes no destination.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Dim returnValue As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            v4.DataConvertV422.UnityToUnity.V421toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(returnValue)
    End Function
End Class
End Namespace
