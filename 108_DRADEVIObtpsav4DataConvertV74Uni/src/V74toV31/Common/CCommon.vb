Namespace V74toV31.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag to the V31 flag of the same name. A value not listed leaves ret at the
    ''' enum's default value, so a new V74 flag is converted silently instead of failing.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
        Dim ret As V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Add
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Edit
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Delete
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Raw
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Raw
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.IgnoreRaw
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.IgnoreRaw
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ToSeries
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.ToSeries
            Case V4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.FromSeries
                ret = V3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.FromSeries
        End Select
        Return ret
    End Function
End Class ' END class definition CCommon
End Namespace
