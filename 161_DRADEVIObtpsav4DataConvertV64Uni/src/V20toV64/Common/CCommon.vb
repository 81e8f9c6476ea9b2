' Offers a shared helper that takes a v2 edit-flag value and returns a value of the V64 edit-flag
' enum type.
Imports DRADEVIO.bt.psa.v2

Namespace V20toV64.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV64.Device.Common.CEnumDefine.EEditFlag
            Dim Result As DataObjectV64.Device.Common.CEnumDefine.EEditFlag

            Return Result
        End Function
    End Class
End Namespace
