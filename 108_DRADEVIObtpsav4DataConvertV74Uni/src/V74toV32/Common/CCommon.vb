' Maps the V74 edit-state flag of a record to the V32 flag of the same name, so converted entries
' keep their modified, appended, deleted, registration or error state.
Imports DRADEVIO.bt.psa.v3

Namespace V74toV32.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        Dim objReturn As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

        ' Each listed V74 value returns its same-named V32 value. Any other value falls through to
        ' return objReturn, which is never assigned and so holds the zero value of the V32 enum.
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return objReturn

    End Function

End Class
End Namespace
