' Converts V23 user authentication settings and Active Directory domain info to V322. It runs the
' V23toV40 converter with Nothing as destination, then passes the V40 result and the caller's
' ByRef dest to the matching V40toV322 converter.
Namespace V23toV322.UserAuth
  Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting
      Return V40toV322.UserAuth.CAuthSetting.ConvertItem(V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Return V40toV322.UserAuth.CAuthSetting.ConvertList(V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)
    End Function
  End Class
End Namespace
