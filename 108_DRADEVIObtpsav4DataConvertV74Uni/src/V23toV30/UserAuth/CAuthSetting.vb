' Forwards V2.3-to-V3.0 conversion of user authentication settings and their Active Directory
' domain info to the same-named methods of
' DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV30.Device.UserAuth.CAuthSetting) As DataObjectV30.Device.UserAuth.CAuthSetting
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
    As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Like ConvertItem, this takes a caller-supplied destination, unlike the weekly timer
        ' ConvertList, which takes only a source.
        Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
    End Function
End Class
End Namespace
