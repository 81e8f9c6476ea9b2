' Converts authentication settings and Active Directory domain information from V5211 to V23
' through the V30 form. Each method runs the V5211-to-V30 converter and then the V30-to-V23
' converter on its result. Each call builds its own intermediate V30 object and keeps no state.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace v5211toV23.UserAuth
Public Class CAuthSetting

#Region " Convert Object "
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' IsNeedTrack reaches only this first stage; the V30-to-V23 step takes no such flag, so
        ' any effect it has comes from here.
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        ' The caller's dest goes only to the second stage; the first stage was given Nothing, so
        ' its result is taken from the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(objV31, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(objV31)
    End Function
#End Region

End Class
End Namespace
