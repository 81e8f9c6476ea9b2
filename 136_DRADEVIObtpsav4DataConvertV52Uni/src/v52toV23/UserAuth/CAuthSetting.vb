' Converts user authentication settings and Active Directory domain info from V52 to V23 via the
' V30 model. IsNeedTrack reaches only the V52-to-V30 converter, while the V30-to-V23 step receives
' the intermediate and the caller's dest.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DataConvertV52.UnityToUnity.v52toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The extra parentheses only group the inner call; the V30 domain info it returns is
        ' passed on unchanged.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList((DataConvertV52.UnityToUnity.v52toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function
End Class
End Namespace
