' Converts V31 authentication settings to V30 by forwarding to the v3 V31toV30 CAuthSetting
' converter. ConvertItem handles the setting object with a target supplied by the caller, and
' ConvertList handles the Active Directory domain info.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace V31toV30.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            Return V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes one domain info object and returns the V30 object that the v3 converter builds.
        ''' </summary>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
