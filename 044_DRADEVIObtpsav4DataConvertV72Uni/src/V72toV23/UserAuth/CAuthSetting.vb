' Converts V72 authentication settings and Active Directory domain info to V23 by going through
' V30. IsNeedTrack reaches only the V72toV30 step, since the V30toV23 step does not take it.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V72toV23.UserAuth
Public Class CAuthSetting
  Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting
    ' The V30 step gets Nothing and makes a new object; the caller's dest is passed only to the
    ' V23 step.
    Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V72toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)
  End Function

  Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V72toV30.UserAuth.CAuthSetting.ConvertList(source))
  End Function

End Class
End Namespace
