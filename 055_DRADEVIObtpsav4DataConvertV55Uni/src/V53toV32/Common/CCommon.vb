Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine 
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V53toV32.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) _
                            As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag
        ' This maps each member to its namesake. A value with no case falls out of the Select, and
        ' the function then returns the enum's zero value. Any member added to the newer enum
        ' needs its own case here.
        Select Case objEditFlag
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Del
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Del
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ed_None
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ed_None
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Edit
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edit
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Unknown
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Unknown
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.New_Key
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.New_Key
            Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Done
                Return bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Done
        End Select
    End Function
End Class
End Namespace
