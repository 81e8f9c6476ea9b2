' Maps the edit-state flag of a V512s record to the V69 flag of the same name, covering the seven
' states listed in the Select Case.
Imports V512sEnum = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports V69Enum = DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace V512stoV69.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(objEditFlag As V512sEnum.EEditFlag) As V69Enum.EEditFlag
            ' Mapping goes member by member through explicit cases rather than by casting the
            ' numeric value, so the two enums need not share underlying numbers.
            Select Case objEditFlag
                Case V512sEnum.EEditFlag.Modified
                    Return V69Enum.EEditFlag.Modified
                Case V512sEnum.EEditFlag.Appended
                    Return V69Enum.EEditFlag.Appended
                Case V512sEnum.EEditFlag.Deleted
                    Return V69Enum.EEditFlag.Deleted
                Case V512sEnum.EEditFlag.Registered
                    Return V69Enum.EEditFlag.Registered
                Case V512sEnum.EEditFlag.NotRegistered
                    Return V69Enum.EEditFlag.NotRegistered
                Case V512sEnum.EEditFlag.OnError
                    Return V69Enum.EEditFlag.OnError
                Case V512sEnum.EEditFlag.OnErrorDuplicate
                    Return V69Enum.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
