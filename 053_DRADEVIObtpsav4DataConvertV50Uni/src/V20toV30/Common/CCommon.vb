' GetEditFlag never reads its argument and returns the default (zero) value of the v3.0 EEditFlag
' enum for every input.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.Common
Public Class CCommon

    Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Dim objReturn As DataObjectV30.Device.Common.CEnumDefine.EEditFlag

        Return objReturn

    End Function
End Class
End Namespace
