' Converts a version 5.0 authentication setting, or an Active Directory domain info entry, down to
' version 2.0 through three chained converters in order: V50toV30, then V30toV23, then the
' V23toV20 converter in the Down20 library.
Option Explicit On
Option Strict On

Imports Up50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Down20 = DRADEVIO.bt.psa.v2

Namespace V50toV20.UserAuth
  Public Class CAuthSetting

#Region "Method"

    Public Shared Function ConvertItem(ByVal source As Up50.Device.UserAuth.CAuthSetting, ByRef dest As Down20.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As Down20.DataObject.Device.UserAuth.CAuthSetting
      ' Each intermediate hop gets Nothing as its destination, so it builds a new object;
      ' IsNeedTrack reaches only the first hop, and only the last hop fills the caller's dest.
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As Up50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Down20.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Return Down20.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source)))
    End Function

#End Region

  End Class

End Namespace
