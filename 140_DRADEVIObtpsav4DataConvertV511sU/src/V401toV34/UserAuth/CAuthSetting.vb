' Converts V401 user-authentication settings to V34. ConvertItem forwards the full setting
' together with its ByRef dest, and ConvertList forwards one Active Directory domain-info
' parameter object; each goes to the method of the same name in the DataConvertV401 V401toV34
' CAuthSetting class.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34


Namespace V401toV34.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class
End Namespace
