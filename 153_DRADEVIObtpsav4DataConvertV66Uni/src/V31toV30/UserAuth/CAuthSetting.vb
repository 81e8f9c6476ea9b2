' Converts authentication settings and Active Directory domain information from V31 to V30 by
' forwarding to the same-named library converter methods.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is passed on by reference, so a target the library assigns reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
           ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertList takes and returns one domain-info object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class
End Namespace
