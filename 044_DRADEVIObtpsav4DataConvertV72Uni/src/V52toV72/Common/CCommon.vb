Namespace V52toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V52 edit flag to the V72 member of the same name. A value outside these seven
        ''' cases falls through and returns the default (zero) value of the V72 enum instead of
        ''' raising an error. A new member needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim output As DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eDelete
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.eDelete
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eNew
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.eNew
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.None
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.ePasswordChanged
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.ePasswordChanged
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eSettingChanged
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.eSettingChanged
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eCharacterChanged
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.eCharacterChanged
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.SettingDisable
                    output = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.SettingDisable
            End Select
            Return output
        End Function
    End Class
End Namespace
