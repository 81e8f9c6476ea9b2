' Maps the older edit-flag enum to the v5211 enum member of the same name, one case per member.
Namespace V511stov5211.Common
Public Class CCommon
    Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
        ' Matching is by member, not by numeric value, so renumbering either enum does not change
        ' the result. A value outside the seven listed cases leaves the Select without a Return,
        ' and the function then yields the v5211 enum's default (zero) value.
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
