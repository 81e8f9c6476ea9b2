' Connects the sleep and power-saving panel to the admin settings screen through item-keyed shared
' methods. Each method casts the control to MfpSleepSetting and dispatches on eight items:
' power-save key, low-power value, sleep mode, deep sleep, electrostatic sensor, fax power save,
' auto power off and fax-scan power save. The display getters read a sub-control's value or text,
' GetControl and VisibleTargetPanel return or reveal it, and GetDefaultData reads the device's
' permanent power settings. For sleep mode and auto power off, GetDefaultData asks those
' sub-controls to pack their multi-part values into one string. InitControl builds each
' sub-control from plugin definition items, adjusting the minimum of the low-power and sleep-mode
' ranges by market area and the IsMinervaDevice check, and GUIToObject writes the panel back into
' the settings object.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.Common.Enumeration
Imports DRADEVIO.bt.psa.v4.Common.Log
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.Process.PowerManage

    Public Class CSleepSetting
#Region " Method "

        ''' <summary>
        ''' A control that is not an MfpSleepSetting makes CType throw InvalidCastException, and a
        ''' Nothing control leads to a NullReferenceException in the caller; GetDefaultData also
        ''' depends on this cast for two of its cases.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As AdminSetting.PowerManage.MfpSleepSetting
            Return CType(objControl, AdminSetting.PowerManage.MfpSleepSetting)
        End Function
        ''' <summary>
        ''' Display Dataを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' Unmatched item types return the empty string set here; GetDisplayValue below mirrors
            ' these eight cases with GetText, so add any new item to both.
            Dim strDisplayData As String = ""
            Dim objSleepMfpSetting As AdminSetting.PowerManage.MfpSleepSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    strDisplayData = objSleepMfpSetting.ctlSavePowerKey.GetValue

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    strDisplayData = objSleepMfpSetting.ctlLowPowerValue.GetValue

                Case CConst.TypeAdminSetting.ctlSleepMode
                    strDisplayData = objSleepMfpSetting.ctlSleepMode.GetValue

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    strDisplayData = objSleepMfpSetting.ctlDeepSleep.GetValue

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    strDisplayData = objSleepMfpSetting.ctlElectrostaticSensor.GetValue

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    strDisplayData = objSleepMfpSetting.ctlFaxPowerSave.GetValue

                Case CConst.TypeAdminSetting.ctlPowerOff
                    strDisplayData = objSleepMfpSetting.ctlPowerOff.GetValue

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    strDisplayData = objSleepMfpSetting.ctlFaxScanPowerSave.GetValue
            End Select
            objSleepMfpSetting = Nothing
            Return strDisplayData
        End Function
        ''' <summary>
        ''' Display Valueを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Display Value</returns>
        ''' <remarks></remarks>
        Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            Dim strDisplayValue As String = ""
            Dim objSleepMfpSetting As AdminSetting.PowerManage.MfpSleepSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    strDisplayValue = objSleepMfpSetting.ctlSavePowerKey.GetText

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    strDisplayValue = objSleepMfpSetting.ctlLowPowerValue.GetText

                Case CConst.TypeAdminSetting.ctlSleepMode
                    strDisplayValue = objSleepMfpSetting.ctlSleepMode.GetText

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    strDisplayValue = objSleepMfpSetting.ctlDeepSleep.GetText

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    strDisplayValue = objSleepMfpSetting.ctlElectrostaticSensor.GetText

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    strDisplayValue = objSleepMfpSetting.ctlFaxPowerSave.GetText

                Case CConst.TypeAdminSetting.ctlPowerOff
                    strDisplayValue = objSleepMfpSetting.ctlPowerOff.GetText

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    strDisplayValue = objSleepMfpSetting.ctlFaxScanPowerSave.GetText
            End Select
            objSleepMfpSetting = Nothing
            Return strDisplayValue
        End Function
        ''' <summary>
        ''' Controlを取得する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <returns>Control</returns>
        ''' <remarks></remarks>
        Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control
            ' Returns the sub-control itself for each of the eight items and Nothing for anything
            ' else, so callers have to check the result before use.
            Dim objSleepMfpSetting As AdminSetting.PowerManage.MfpSleepSetting = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    Return objSleepMfpSetting.ctlSavePowerKey

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    Return objSleepMfpSetting.ctlLowPowerValue

                Case CConst.TypeAdminSetting.ctlSleepMode
                    Return objSleepMfpSetting.ctlSleepMode

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    Return objSleepMfpSetting.ctlDeepSleep

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    Return objSleepMfpSetting.ctlElectrostaticSensor

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    Return objSleepMfpSetting.ctlFaxPowerSave

                Case CConst.TypeAdminSetting.ctlPowerOff
                    Return objSleepMfpSetting.ctlPowerOff

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    Return objSleepMfpSetting.ctlFaxScanPowerSave

                Case Else
                    objSleepMfpSetting = Nothing
                    Return Nothing
            End Select
        End Function
        ''' <summary>
        ''' Default Dataを取得する
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting">読込んだ端末より取得し、格納されている管理情報オブジェクト</param>
        ''' <param name="enmType">管理情報項目名</param>
        ''' <param name="objControl">対象Control</param>
        ''' <returns>Default Data</returns>
        ''' <remarks></remarks>
        Shared Function GetDefaultData(
                                 ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
                                 ByVal enmType As CConst.TypeAdminSetting, _
                                 ByVal objControl As System.Windows.Forms.Control) As String
            Dim strDefaultData As String = ""
            ' Defaults come from the PermanentSetting.Power section of the settings read from the
            ' device, and the plain fields are converted to String on assignment. objControl is
            ' needed only for the sleep-mode and power-off cases, so other items can be queried
            ' without a valid panel.
            Dim objDevicePowerSetting As DataObjectV67.Device.AdminSetting.Permanent.CPower = objOriginalDeviceAdminSetting.PermanentSetting.Power

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    strDefaultData = objDevicePowerSetting.SavePowerKey

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    strDefaultData = objDevicePowerSetting.LowPower.Value

                Case CConst.TypeAdminSetting.ctlSleepMode
                    ' Sleep mode has an enable flag plus a value, so the sleep-mode sub-control's
                    ' CreateValueList combines both into one string in that control's own format.
                    strDefaultData = GetControlType(objControl).ctlSleepMode.CreateValueList(objDevicePowerSetting.SleepMode.IsEnable, objDevicePowerSetting.SleepMode.Value)

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    strDefaultData = objDevicePowerSetting.DeepSleep.ExtendedEnable

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    strDefaultData = objDevicePowerSetting.IsElectrostaticSensor

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    strDefaultData = objDevicePowerSetting.IsFaxPowerSave

                Case CConst.TypeAdminSetting.ctlPowerOff
                    ' Auto power off combines its enable flag with the hour and the minute of its
                    ' time, and the power-off sub-control formats the three parts into one default
                    ' string.
                    strDefaultData = GetControlType(objControl).ctlPowerOff.CreateValueList(objDevicePowerSetting.AutoPowerOff.IsEnable, objDevicePowerSetting.AutoPowerOff.Time.Hour, objDevicePowerSetting.AutoPowerOff.Time.Minute)

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    strDefaultData = objDevicePowerSetting.IsFaxScanPowerSave
            End Select
            objDevicePowerSetting = Nothing
            Return strDefaultData
        End Function
        ''' <summary>
        ''' Control Visible
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="enmType">管理情報項目名</param>
        Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objSleepMfpSetting As AdminSetting.PowerManage.MfpSleepSetting = GetControlType(objControl)

            ' Only sets Visible to True; no branch hides a sub-control, and an unmatched item type
            ' changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    objSleepMfpSetting.ctlSavePowerKey.Visible = True

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    objSleepMfpSetting.ctlLowPowerValue.Visible = True

                Case CConst.TypeAdminSetting.ctlSleepMode
                    objSleepMfpSetting.ctlSleepMode.Visible = True

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    objSleepMfpSetting.ctlDeepSleep.Visible = True

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    objSleepMfpSetting.ctlElectrostaticSensor.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    objSleepMfpSetting.ctlFaxPowerSave.Visible = True

                Case CConst.TypeAdminSetting.ctlPowerOff
                    objSleepMfpSetting.ctlPowerOff.Visible = True

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    objSleepMfpSetting.ctlFaxScanPowerSave.Visible = True

            End Select
            objSleepMfpSetting = Nothing
        End Sub
        ''' <summary>
        ''' 画面情報をオブジェクトに転送するメソッド
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objDeviceAdminSetting">管理情報セットオブジェクト</param>
        ''' <remarks></remarks>
        Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
            ' objDeviceAdminSetting is passed ByRef straight to the panel, which does the actual
            ' copy from the screen into the settings object.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub
        ''' <summary>
        ''' Controlを初期化する
        ''' </summary>
        ''' <param name="objControl">対象Control</param>
        ''' <param name="objParameterInfo">管理情報パラメータ</param>
        ''' <remarks></remarks>
        Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV67.CDevice)
            ' objDevice supplies the market areas, the generic flag and the SysObjectId used for
            ' the two range minimums. The other sub-controls depend only on definitions, CAdmin
            ' item lists and the messages in objParameterInfo.
            Dim objMfpSleepSetting As AdminSetting.PowerManage.MfpSleepSetting = GetControlType(objControl)
            ' Holds the definition for the two range items so that Min can be set on it before it
            ' is handed to the control; GetDefineItem must return a non-Nothing item for these
            ' types or setting Min throws.
            Dim objDefineItem As IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem

            'SavePowerKey
            objMfpSleepSetting.ctlSavePowerKey.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlSavePowerKey), _
                                                           IT5Ph33Plugin.Utility.CAdmin.GetPowerSaveKeyItemList(),
                                                           objMfpSleepSetting.ToolTip1,
                                                           objParameterInfo,
                                                           CConst.DoDispValueOnSpread.Yes)

            'LowPowerValue

            'value changed by device market area.
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlLowPowerValue)
            ' The first matching branch wins, so a non-generic device in the Etc market area, or
            ' any device whose second market area is China, gets a minimum of 1 even when
            ' IsMinervaDevice would also be true. Otherwise an IsMinervaDevice model gets 10 and
            ' every other device gets 2.
            If (objDevice.WhatIsMyMarketArea = CEnumDefine.MarketAreaType.Etc And objDevice.IsGeneric = False) OrElse _
                objDevice.WhatIsMyMarketArea2 = CEnumDefine.MarketAreaType2.China Then
                ' For example, a device with WhatIsMyMarketArea2 China lands here whatever its
                ' first market area or generic flag.
                objDefineItem.Min = "1"
            ElseIf CParameterInfo.IsMinervaDevice(objDevice.SysObjectId) Then
                ' Reached only when the market-area test fails; for example, a generic device in
                ' the Etc area that passes IsMinervaDevice gets 10 here.
                objDefineItem.Min = "10"
            Else
                ' The fallback, for example for a generic Etc-area device outside China that fails
                ' IsMinervaDevice.
                objDefineItem.Min = "2"
            End If
            ' The adjusted definition is given to a Range-type input, editable and shown on the
            ' spread.
            objMfpSleepSetting.ctlLowPowerValue.InitControl(objDefineItem,
                                                            UserComponent.PsaInputText.ControlType.Range,
                                                            objMfpSleepSetting.ToolTip1,
                                                            objParameterInfo,
                                                            CConst.IsReadOnly.No,
                                                            CConst.DoDispValueOnSpread.Yes)

            'sleepmode
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlSleepMode)
            ' Same market-area test as for the low-power value, but an IsMinervaDevice model gets
            ' a minimum of 15 instead of 10, while the other two branches again give 1 and 2.
            If (objDevice.WhatIsMyMarketArea = CEnumDefine.MarketAreaType.Etc And objDevice.IsGeneric = False) OrElse _
                objDevice.WhatIsMyMarketArea2 = CEnumDefine.MarketAreaType2.China Then
                objDefineItem.Min = "1"
            ElseIf CParameterInfo.IsMinervaDevice(objDevice.SysObjectId) Then
                objDefineItem.Min = "15"
            Else
                objDefineItem.Min = "2"
            End If
            ' This overload also takes the managed on/off messages, because the sleep-mode value
            ' has an enable part besides the range, as CreateValueList in GetDefaultData shows.
            ' The calls after it set up deep sleep from the CAdmin item list and the two sensor
            ' and fax-scan toggles with plain on/off messages. Fax power save gets managed
            ' messages, and auto power off takes the AutoPowerOff definition directly together
            ' with hour and minute lists.
            objMfpSleepSetting.ctlSleepMode.InitControl(objDefineItem,
                                                        UserComponent.PsaInputText.ControlType.Range,
                                                        objMfpSleepSetting.ToolTip1,
                                                        objParameterInfo,
                                                        objParameterInfo.ManageOnMessage,
                                                        objParameterInfo.ManageOffMessage,
                                                        "",
                                                        CConst.DoControlEnable.No,
                                                        CConst.IsReadOnly.No,
                                                        CConst.DoDispValueOnSpread.Yes)

            'DeepSleep
            objMfpSleepSetting.ctlDeepSleep.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDeepSleep),
                                                        IT5Ph33Plugin.Utility.CAdmin.GetDeepSleepItemList(),
                                                        objMfpSleepSetting.ToolTip1,
                                                        objParameterInfo,
                                                        CConst.DoDispValueOnSpread.Yes)

            'ElectrostaticSensor
            objMfpSleepSetting.ctlElectrostaticSensor.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpSleepSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'FaxPowerSave
            objMfpSleepSetting.ctlFaxPowerSave.InitControl(objParameterInfo.ManageOnMessage, objParameterInfo.ManageOffMessage, objMfpSleepSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'PowerOff
            objMfpSleepSetting.ctlPowerOff.InitControl(IT5Ph33Plugin.Define.Validater.DefDevicePermanentSetting_Power.AutoPowerOff, _
                                                       IT5Ph33Plugin.Utility.CAdmin.GetHourLevelItemList(), _
                                                       IT5Ph33Plugin.Utility.CAdmin.GetMinuteLevelItemList(), _
                                                       objMfpSleepSetting.ToolTip1, _
                                                       objParameterInfo, _
                                                       objParameterInfo.ManageOnMessage, _
                                                       objParameterInfo.ManageOffMessage, _
                                                       "", _
                                                       CConst.DoControlEnable.No, _
                                                       CConst.DoDispValueOnSpread.Yes)

            'FaxscanPowerSave
            objMfpSleepSetting.ctlFaxScanPowerSave.InitControl(objParameterInfo.OnMessage, objParameterInfo.OffMessage, objMfpSleepSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objMfpSleepSetting = Nothing
        End Sub
        ''' <summary>
        ''' Reads definition items from the plugin's permanent power definition; for low-power and
        ''' sleep mode it returns the Value sub-item, which InitControl then gives a new Min.
        ''' </summary>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting) As IT5Ph33Plugin.Define.Objects.Defines.Parameter.CDefineItem
            Dim objDevicePowerSetting As IT5Ph33Plugin.Define.Objects.DevicePermanentSetting.CPower = IT5Ph33Plugin.Define.Validater.DefDevicePermanentSetting_Power

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlSavePowerKey
                    Return objDevicePowerSetting.SavePowerKey

                Case CConst.TypeAdminSetting.ctlLowPowerValue
                    Return objDevicePowerSetting.LowPower.Value

                Case CConst.TypeAdminSetting.ctlSleepMode
                    Return objDevicePowerSetting.SleepMode.Value

                Case CConst.TypeAdminSetting.ctlDeepSleep
                    Return objDevicePowerSetting.DeepSleep

                Case CConst.TypeAdminSetting.ctlElectrostaticSensor
                    Return objDevicePowerSetting.ElectrostaticSensor

                Case CConst.TypeAdminSetting.ctlFaxPowerSave
                    Return objDevicePowerSetting.FaxPowerSave

                ' No value is returned in this case, so ctlPowerOff reaches the final Return
                ' Nothing, like any unmatched type; InitControl passes the AutoPowerOff definition
                ' directly instead.
                Case CConst.TypeAdminSetting.ctlPowerOff

                Case CConst.TypeAdminSetting.ctlFaxScanPowerSave
                    Return objDevicePowerSetting.FaxScanPowerSave
            End Select
            objDevicePowerSetting = Nothing
            Return Nothing
        End Function
#End Region

    End Class
End Namespace
