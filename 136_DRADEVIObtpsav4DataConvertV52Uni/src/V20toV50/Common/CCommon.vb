' Declares a shared mapping from the v2 edit-flag enumeration to the V50 one.
Namespace V20toV50.Common

  Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag

    End Function


  End Class

End Namespace
