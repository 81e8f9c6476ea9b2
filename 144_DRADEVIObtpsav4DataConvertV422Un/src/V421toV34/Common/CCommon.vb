Namespace V421toV34.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V421 edit flag to the V34 flag of the same name. A value not listed reaches End
    ''' Function without a Return, so the result is the default value of the V34 enum, 0.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.BackupSystemSetting
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.BackupSystemSetting

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Default
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Default

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.GetDeviceSettingEvent
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.GetDeviceSettingEvent

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.RestoreSystemSetting
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.RestoreSystemSetting

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.RestoreUserSetting
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.RestoreUserSetting

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UpdateDeviceSettingEvent
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.UpdateDeviceSettingEvent

            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UpdateDeviceSettingPollig
                Return DataObjectV34.Device.Common.CEnumDefine.EEditFlag.UpdateDeviceSettingPollig

        End Select

    End Function
End Class
End Namespace
