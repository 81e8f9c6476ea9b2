' Aliases the v2.0 and v5.0 enum definitions as V20 and V50 for GetEditFlag's parameter and return
' types.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V20toV50.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As V20.EEditFlag) As V50.EEditFlag
        Return Nothing
    End Function

End Class
End Namespace
