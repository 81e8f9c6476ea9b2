' Converts V31 user-authentication settings to V30 form by forwarding to the V31 converter
' library. ConvertItem handles the full setting and takes its target ByRef before handing it on.
' ConvertList handles the Active Directory domain information. Results are returned unchanged,
' with no conversion logic in this class.
Imports CAuthSetting30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CAuthSetting31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfo30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CActiveDirectoryDomainInfo31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CAuthSettingConverterV31 = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting

Namespace V31toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As CAuthSetting31, ByRef dest As CAuthSetting30) As CAuthSetting30
        Return CAuthSettingConverterV31.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo31) As CActiveDirectoryDomainInfo30
        Return CAuthSettingConverterV31.ConvertList(source)
    End Function

End Class
End Namespace
