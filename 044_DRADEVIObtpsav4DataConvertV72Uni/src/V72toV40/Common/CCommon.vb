' Maps the V72 edit-flag enum one to one onto the V40 members of the same name.
Namespace V72toV40.Common
Public Class CCommon

    ''------------------------------------------------------------------------
    ''                  EEditFlagをV40に変換
    ''------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag _
                                       ) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Never assigned, so a V72 value not listed below falls through to the V40 enum's default
        ' value, the one equal to zero.
        Dim intEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Matching is by member rather than by number, so the two enums may use different
        ' underlying values without breaking the mapping.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        Return intEditFlag
    End Function

End Class
End Namespace
