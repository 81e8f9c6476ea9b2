' Maps each V64 edit-state flag to the V41 flag of the same name, with one Case per member. The
' translation goes by member name, so it does not depend on the two enums sharing numeric values.
Namespace V64toV41.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            ' A value not listed in these cases reaches End Function with no Return, and so yields
            ' the default value of the V41 enum type.
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
