Namespace v52toV30.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V52 edit flag to the V30 member of the same name. The match is by name, not
    ''' numeric value, so differing numbering between the two enums does not matter. A value not
    ''' listed leaves Value at the enum's zero default.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Dim Value As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return Value
    End Function


End Class
End Namespace
