Namespace V521toV5211.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each member by name, so the two enums need not share underlying values. A value
        ''' outside the listed members falls through with no Return, giving the default value of the
        ''' target enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modify
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modify
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.None
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.ReadOnly
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ReadOnly
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.WriteOnly
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.WriteOnly
            End Select
        End Function
    End Class
End Namespace
