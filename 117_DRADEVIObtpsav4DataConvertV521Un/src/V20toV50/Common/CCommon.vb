' GetEditFlag ignores its argument and returns Nothing, which for the V50 enum return type gives
' that enum's default value.
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V20toV50.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObj20.CEnumDefine.EEditFlag) As DataObj50.CEnumDefine.EEditFlag
            Return Nothing
        End Function

    End Class

End Namespace
