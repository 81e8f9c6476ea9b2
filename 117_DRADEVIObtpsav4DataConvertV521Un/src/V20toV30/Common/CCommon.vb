' GetEditFlag ignores its argument and returns Nothing, which for the V30 enum return type yields
' that enum's default value.
Option Explicit On
Option Strict On

Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V20toV30.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObj20.CEnumDefine.EEditFlag) As DataObj30.CEnumDefine.EEditFlag
            Return Nothing
        End Function

    End Class

End Namespace
