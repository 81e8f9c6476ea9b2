' Holds a shared helper for the V20-to-V53 conversion: GetEditFlag returns Nothing, which is the
' V53 enum's default value, for every input flag.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V20toV53.Common

    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag

            Return Nothing

        End Function

    End Class

End Namespace
