' Maps a 5.1.1s edit-state flag (modified, appended, deleted and so on) to the 5.0 flag of the
' same name. The mapping goes member by member, so the two enums need not share underlying values.
Namespace V511stoV50.Common
Public Class CCommon

    ''' <summary>
    ''' Get editflag from 5.1.1s to 5.0
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim _result As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed members returns its 5.0 counterpart directly. A value that
        ' matches none of them falls through to _result, which is never assigned and so holds the
        ' default value of the 5.0 enum type.
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return _result
    End Function
End Class
End Namespace
