Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin nodes' edit flags while the admin pages but the weekly timer's (CParameterInfo.AdminNodeUpdate
        ''' with the admin windows it casts to) are out of the build. The weekly timer's node is
        ''' Modified when its page (or, with none open, the device data) differs from what was read
        ''' from the device, else Registered; the admin root and the power-management root above it
        ''' are Registered, so that UpdateAdminTree carries the change up to the admin root. Every
        ''' other admin node has no window and is NotRegistered, which UpdateAdminTree skips.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DataObjectV613.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV613.CDevice)
            For i As Integer = 0 To UBound(FunctionValueArray)
                Select Case FunctionValueArray(i)
                    Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminRootType, CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
                        enmEditFlag(i) = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
                        If myAbstractMfpView(i) IsNot Nothing Then
                            enmEditFlag(i) = CType(myAbstractMfpView(i), MdiChild.AdminSetting.PowerManage.MfpWeeklyTimerSetting).ReviewSubItem()
                        ElseIf objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                            enmEditFlag(i) = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                        Else
                            enmEditFlag(i) = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                        End If
                    Case Else
                        enmEditFlag(i) = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next
        End Sub

    End Class
End Namespace
