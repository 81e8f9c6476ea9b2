' Maps each v5211 edit-state flag to the v511s flag of the same name, so converted items keep
' their modified, appended, deleted, registered or error status.
Namespace v5211tov511s.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            ' Cases are matched by member, not by numeric value, so the mapping holds even if the
            ' two enums number their members differently. Any value outside these seven cases
            ' falls through the Select, and the function then returns the default (zero) value of
            ' the v511s enum.
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
