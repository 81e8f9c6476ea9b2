Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V611toV30.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each edit state to the V30 member of the same name. A value not listed falls out of the
    ''' Select and returns the V30 enum's default, zero, without any error.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V611.Device.Common.CEnumDefine.EEditFlag) As V30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_add
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_add
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_normal
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_normal
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_delete
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_delete
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_modify
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_modify
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_modify_add
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_modify_add
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_delete_add
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_delete_add
            Case V611.Device.Common.CEnumDefine.EEditFlag.status_modify_delete
                Return V30.Device.Common.CEnumDefine.EEditFlag.status_modify_delete
        End Select
    End Function

End Class
End Namespace
