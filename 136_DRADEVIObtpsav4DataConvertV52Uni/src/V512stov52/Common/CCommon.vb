Namespace V512stov52.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V512s edit flag to the V52 member of the same name. The match is by name, not
    ''' numeric value, so differing numbering between the two enums does not matter. A value not
    ''' listed leaves Value at the enum's zero default.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
        Dim Value As DataObjectV52.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return Value
    End Function


End Class
End Namespace
