' Converts V69 user authentication settings and Active Directory domain info to V23. Each method
' goes through a V30 intermediate, using the V69-to-V30 converter and then the V30-to-V23
' converter.
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V69toV23.UserAuth
    Public Class CAuthSetting
        Public Overloads Shared Function ConvertItem(ByVal source As T_V69.Device.UserAuth.CAuthSetting, ByRef dest As T_V23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As T_V23.Device.UserAuth.CAuthSetting
            Dim C As T_V69.Device.UserAuth.CAuthSetting = source
            ' IsNeedTrack and a Nothing destination go only to the V69-to-V30 step. The caller's
            ' ByRef dest reaches only the V30-to-V23 step.
            Dim V30l As T_V30.Device.UserAuth.CAuthSetting = C_V69.UnityToUnity.V69toV30.UserAuth.CAuthSetting.ConvertItem(C, Nothing, IsNeedTrack)

            Return C_V30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30l, dest)
        End Function
        Public Overloads Shared Function ConvertList(ByVal source As T_V69.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As T_V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim V30l As T_V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The V30 domain info built here is an intermediate and is never returned.
            V30l = C_V69.UnityToUnity.V69toV30.UserAuth.CAuthSetting.ConvertList(source)
            Return C_V30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V30l)
        End Function
    End Class

End Namespace
