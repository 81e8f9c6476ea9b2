Namespace V41toV50.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V41 edit flag to the V50 member of the same name. The match is by name, not
    ''' numeric value, so differing numbering between the two enums does not matter. A value not
    ''' listed leaves Value at the enum's zero default.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim Value As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Added
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Added
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Copied
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Copied
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ModifiedChild
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ModifiedChild
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotChanged
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotChanged
            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None
                Value = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.None
        End Select

        Return Value
    End Function


End Class
End Namespace
