' Maps a V512s edit-flag enum value to the V611 member of the same name, for use by the other
' converters when carrying edit state across.
Namespace V512stoV611.Common
Public Class CCommon
    '2012.11.16 v512c[hcȒP
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven known flags is matched by name, not by numeric value, so the mapping
        ' holds even if the two enums number their members differently. Any other value reaches
        ' Case Else, where Nothing becomes the enum's zero value rather than raising an error.
        Select Case objEditFlag
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            Case Else
                Return Nothing

        End Select

    End Function
End Class
End Namespace
