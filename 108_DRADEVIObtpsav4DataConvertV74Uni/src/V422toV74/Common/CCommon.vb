' Translates the edit-state flag of a V422 record into the matching flag of the V74 enum, so
' converted records keep their modified, appended, deleted, registered or error state.
Namespace V422toV74.Common
Public Class CCommon

    ''' <summary>
    ''' EnumèñÇÃïœä∑
    ''' </summary>
    ''' <param name="objEditFlag">ïœä∑å≥</param>
    ''' <returns>ïœä∑êÊ</returns>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven V422 flags maps to the V74 member of the same name. The match is by
        ' member, not by number, so the underlying values of the two enums need not agree.
        Select Case objEditFlag
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function
End Class
End Namespace
