' Maps the V72 edit-state flag to the V512s flag of the same name, one case per member, so the
' result does not depend on the two enums sharing numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V72toV512s.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag) As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            'fortify 対応
            Dim ret As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            ' A value matching none of the seven cases falls through to Return ret, which is never
            ' assigned, so the caller gets the default value of the V512s enum.
            Select Case objEditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ret
        End Function
    End Class
End Namespace
