' Converts V2.3 authentication settings and domain info to V3.1. Each method runs the V23toV30
' converter with no destination, then passes its V3.0 result and the caller's dest to the matching
' V30toV31 method, whose return value it returns.
Namespace V23toV31.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
            Return V30toV31.UserAuth.CAuthSetting.ConvertItem(V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return V30toV31.UserAuth.CAuthSetting.ConvertList(V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
        End Function
    End Class
End Namespace
