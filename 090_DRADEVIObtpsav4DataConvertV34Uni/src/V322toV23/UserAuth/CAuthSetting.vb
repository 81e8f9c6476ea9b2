' Converts V322 user-authentication settings and Active Directory domain info to V23 by chaining
' two conversions: V322 to V40, then V40 to V23, both done by the DataConvertV34 UnityToUnity
' CAuthSetting converters. Each method only passes the V40 object from the first step into the
' second.
Namespace V322toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting = Nothing
        ' The V40 intermediate starts as Nothing, so the first converter has to supply the object.
        ' The caller's dest is used only in the second step, and because it is ByRef, any
        ' replacement made there reaches the caller.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertItem(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertItem(putsdest, dest)

        Return getdest
    End Function
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim result As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        dest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.UserAuth.CAuthSetting.ConvertList(source)
        result = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV23.UserAuth.CAuthSetting.ConvertList(dest)
        Return result
    End Function
End Class
End Namespace
