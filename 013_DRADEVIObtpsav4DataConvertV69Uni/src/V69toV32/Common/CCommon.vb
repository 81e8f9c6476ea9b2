Imports DRADEVIO.bt.psa.v3

Namespace V69toV32.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V69 edit flag to the V32 flag of the same name. A value not listed reaches the end
    ''' without Return, so it yields the V32 enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Add
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Add
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.normal
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.normal
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Delete
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Update
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Update
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Remove
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Remove
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.AddUpdate
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddUpdate
            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.AddUpdateDelete
                Return v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.AddUpdateDelete
        End Select

    End Function
End Class

End Namespace
