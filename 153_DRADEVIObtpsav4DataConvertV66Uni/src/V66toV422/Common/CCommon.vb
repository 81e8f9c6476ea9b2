Namespace V66toV422.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの型を変換する
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag
            ' Maps by member name, not by numeric value, so the two enums may be ordered
            ' differently. An unlisted value matches no Case. There is no Case Else, so the
            ' function then returns the V422 enum's default (zero) value.
            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.EditWithPreScan
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.EditWithPreScan
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoEdit
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NonePreScan
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NonePreScan
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Preset
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Preset
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.SetWithPreScan
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SetWithPreScan
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.SetWithScan
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SetWithScan
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.SetWithTempWPreScan
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SetWithTempWPreScan
            End Select
        End Function

    End Class
End Namespace
