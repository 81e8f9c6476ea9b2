' Declares one shared helper whose signature takes the v2 common edit-flag enum type and returns
' the V32 common edit-flag enum type.
Imports D_Device = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports S_Device = DRADEVIO.bt.psa.v2.DataObject.Device.Common

'----2018/02/27----
Namespace V20toV32.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As S_Device.CEnumDefine.EEditFlag) As D_Device.CEnumDefine.EEditFlag
            Dim objConvEditFlag As D_Device.CEnumDefine.EEditFlag
            Return objConvEditFlag
        End Function

    End Class
End Namespace
'----2018/02/27----
