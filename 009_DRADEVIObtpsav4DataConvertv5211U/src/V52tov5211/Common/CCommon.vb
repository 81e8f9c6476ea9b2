Namespace V52tov5211.Common
    ''' <summary>
    ''' Shared helpers used by several converters.
    ''' </summary>
    Public Class CCommon
        '******************************************************************************
        '   [METHOD NAME]   GetEditFlag
        '   [DESCRIPTION]   共通メソッド
        '******************************************************************************
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            Dim EditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            ' Maps each older edit flag to the newer flag of the same name. A value not listed
            ' here leaves EditFlag at its default, the enum's zero value, and that value is what
            ' gets returned.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Add
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Delete
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Change
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NoneChange
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NoneChange
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Valid
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Valid
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Invalid
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Invalid
            End Select
            Return EditFlag
        End Function

    End Class

End Namespace
