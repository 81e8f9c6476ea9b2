' Converts authentication settings and Active Directory domain information from V30 to V20. This
' assembly's V30toV23 converter produces a V23 object, which the V2 library's V23toV20 converter
' then turns into V20.
Namespace V30toV20.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
        Dim S3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = source
        ' The V23 step starts from Nothing. The caller's ByRef dest is forwarded only to the
        ' V23toV20 call, with no null check here.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(S3, Nothing)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(S23, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Works on one domain info object, not a collection, and returns whatever the V23toV20
        ' stage produces from the V23 intermediate.
        Dim S23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(S23)
    End Function

End Class
End Namespace
