Namespace V72toV40.Common
Public Class CCommon

    ''------------------------------------------------------------------------
    ''                  EEditFlagをV40に変換
    ''------------------------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag _
                                       ) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' Members are matched by name rather than number, so different enum numbering between the
        ' two versions does not matter.
        Dim intEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
        ' A value with no case here returns the V40 enum's zero value. A new V72 member needs its
        ' own case.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Add
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Delete
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edit
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Initialize
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Initialize
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NOP
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NOP
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotDefine
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotDefine
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.PreConfig
                intEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.PreConfig
        End Select
        Return intEditFlag
    End Function

End Class
End Namespace
