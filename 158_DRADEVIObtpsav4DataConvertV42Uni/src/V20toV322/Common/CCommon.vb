' Holds one shared helper that takes a v2 edit-flag enum value and returns a value of the V322
' edit-flag enum type held in a local variable.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV322.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim objEditFlagV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Return objEditFlagV322
        End Function
    End Class
End Namespace
