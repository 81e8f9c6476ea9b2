' Holds a shared helper whose signature takes a v2 edit-flag enum value and yields a value of the
' V50 edit-flag enum type.
Imports DRADEVIO.BT.PSA.v2.DataObject.Device.Common.CEnumDefine

Namespace V20toV50.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim objFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Return objFlag
    End Function

End Class
End Namespace
