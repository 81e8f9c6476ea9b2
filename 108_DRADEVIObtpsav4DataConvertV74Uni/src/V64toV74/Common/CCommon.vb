' Maps each V64 edit-flag value to the V74 value of the same name, with one case per member.
Namespace V64toV74.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim result As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' The mapping goes by member name, not by underlying number; for example, a V64
            ' Deleted flag returns the V74 Deleted flag.
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only when the value matches none of the seven cases; result was never
            ' assigned, so it holds the default value of the V74 enum type.
            Return result
        End Function

    End Class

End Namespace
