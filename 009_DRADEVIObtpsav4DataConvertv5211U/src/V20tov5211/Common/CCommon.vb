' Holds a shared helper that takes a version 2 edit-flag enumeration value and returns a value of
' the version 5211 edit-flag enumeration type.
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace V20tov5211.Common
  Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As V2Device.CEnumDefine.EEditFlag) As V4Device.CEnumDefine.EEditFlag
      Dim objRet As V4Device.CEnumDefine.EEditFlag

      Return objRet
    End Function

  End Class
End Namespace
