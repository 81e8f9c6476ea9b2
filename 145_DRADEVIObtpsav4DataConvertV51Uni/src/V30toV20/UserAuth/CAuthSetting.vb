' Converts user authentication settings and Active Directory domain info from V30 to V20. Each
' method first converts to V23 with the V30toV23 UserAuth converter, then converts to V20 with the
' DataConvertV23 library.
Option Strict On
Option Explicit On

Namespace V30toV20.UserAuth
  Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting) As v2.DataObject.Device.UserAuth.CAuthSetting
      Dim convertTo As v2.DataObjectV23.Device.UserAuth.CAuthSetting
      ' Passing Nothing lets the first step create its own V23 object, so the caller's dest is
      ' used only by the second step.
      convertTo = V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(convertTo, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim destList1 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      destList1 = V30toV23.UserAuth.CAuthSetting.ConvertList(source)
      ConvertList = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destList1)
    End Function
  End Class
End Namespace
