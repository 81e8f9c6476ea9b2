' Converts V62 user-authentication settings and Active Directory domain info down to V23 in two
' steps, V62→V30 then V30→V23.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62

Namespace  V62toV23.UserAuth
Public Class CAuthSetting

#Region "Սͻ"
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
        ' IsNeedTrack is given only to the V62→V30 step, and that step gets Nothing as its
        ' destination. The local here holds the V30 intermediate, not a V23 object.
        Dim dataV23Device As DataObjectV30.Device.UserAuth.CAuthSetting = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(dataV23Device, dest)
    End Function
    Public Overloads Shared Function ConvertList(ByVal source As _
        DataObjectV62.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts one domain-info entry the same way, with no flag and no destination involved.
        Dim V30Device As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V30Device)
    End Function
#End Region


End Class
End Namespace
