' Converts v2 user-authentication settings and Active Directory domain info to the V30 object
' model in two hops. Each shared method first lifts the source to V23 with the v2.DataConvertV23
' converter, passing Nothing as its destination. It then hands that V23 intermediate and the
' caller's dest to the matching v4.DataConvertV65 V23toV30 converter and returns that converter's
' result.
Namespace V20toV30.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(oSourceV23, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(oSourceV23, dest)
    End Function
End Class
End Namespace
