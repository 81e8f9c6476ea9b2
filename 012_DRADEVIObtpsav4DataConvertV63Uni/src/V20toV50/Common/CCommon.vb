' Holds a shared edit-flag converter from the v2 plugin enum to the V50 enum. The method body
' never reads or assigns anything, so every call returns the same value, the default of the V50
' enum type.
Imports Plugin = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.Common
    Public Class CCommon
        Public Sub New()

        End Sub

        Public Shared Function GetEditFlag(ByVal objEditFlag As Plugin.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag

            '#### no return value in v5.0DataObject CEnumDefine

        End Function


    End Class

End Namespace
