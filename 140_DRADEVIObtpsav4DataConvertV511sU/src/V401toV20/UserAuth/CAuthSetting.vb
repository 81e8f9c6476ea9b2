' Forwards V401-to-V20 conversion of the authentication setting and of the Active Directory domain
' info to the matching class under DataConvertV401.UnityToUnity.V401toV20, adding no logic of its
' own.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting _
         , ByRef dest As DataObjectV20.Device.UserAuth.CAuthSetting) As DataObjectV20.Device.UserAuth.CAuthSetting
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return DataConvertV401.UnityToUnity.V401toV20.UserAuth.CAuthSetting.ConvertList(source)
        End Function
    End Class
End Namespace
