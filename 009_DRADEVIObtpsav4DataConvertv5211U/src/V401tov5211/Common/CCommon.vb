Namespace V401tov5211.Common
    Public Class CCommon
        ''' <summary>
        ''' Members are matched by name, not by numeric value, so differing numbering between the
        ''' two enums does not matter.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            ' A value not listed here reaches End Function and returns the target enum's zero
            ' value.
            Select Case objEditFlag
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.All
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.All
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.FirstIsChange
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.FirstIsChange
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Nothing
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Nothing
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Reset
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Reset
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.ResetAndFirstIsChange
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.ResetAndFirstIsChange
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.SecondIsChange
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.SecondIsChange
                Case V4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Changed
                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Changed
            End Select
        End Function
    End Class
End Namespace
