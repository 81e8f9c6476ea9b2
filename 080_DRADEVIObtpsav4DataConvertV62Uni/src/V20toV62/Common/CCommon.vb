' Declares a shared helper whose signature takes a v2 edit-flag enum value and returns a V62
' edit-flag value.
Namespace V20toV62.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
        Dim objRetFlag As bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag
        Return objRetFlag
    End Function
End Class
End Namespace
