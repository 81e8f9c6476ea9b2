' GetEditFlag ignores its argument and always returns the v3.0 EEditFlag zero value.
Option Strict On
Option Explicit On

Namespace V20toV30.Common

Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim res As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Return res
        End Function

    End Class

End Namespace
