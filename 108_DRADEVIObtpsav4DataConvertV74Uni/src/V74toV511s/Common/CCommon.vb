' Translates edit-state flags between the V74 and V511s enumerations by member name rather than by
' numeric value, so the mapping holds even if the two enums number their members differently.
Namespace V74toV511s.Common
Public Class CCommon
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' A V74 value that matches none of the seven cases falls through to the unassigned local,
        ' so the result is the default (zero) value of the V511s enum type.
        Return editFlag
    End Function
End Class
End Namespace
