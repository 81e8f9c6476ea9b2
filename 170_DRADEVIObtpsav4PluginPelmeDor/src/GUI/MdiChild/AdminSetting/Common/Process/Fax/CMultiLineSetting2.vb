' Maps a CConst.TypeAdminSetting value to one of the eight second-line fax controls on an
' MfpMultiLineSetting2, then reads, shows, shows the default for, or initializes that control.
' Most public methods cast the passed Windows Forms control with GetControlType and then pick the
' member with Select Case. A setting type that no branch handles gives an empty string, Nothing,
' or no action. InitControl binds each child control to its define item, item list and tooltip, so
' it runs before values are read or compared. Defaults come from the device's original admin
' setting rather than from the controls, and GetDefineItem may change the receive-count Max on the
' define item it returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    Public Class CMultiLineSetting2

        ''' <summary>
        ''' Receive-count upper limits that GetDefineItem writes into the NumberOfReceive define
        ''' item: 15 by default, 3 for Hongkong and 2 for China. They are held as strings, like the
        ''' Min and Max values InitControl assigns.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
        Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
        Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

        ''' <summary>
        ''' CType either returns the same object typed as MfpMultiLineSetting2 or throws
        ''' InvalidCastException when the control is of another type. A Nothing control passes the
        ''' cast, and the caller then fails on its first member access.
        ''' </summary>
        Private Shared Function GetControlType(ByVal objControl As Windows.Forms.Control) As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2
            Return CType(objControl, GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2)
        End Function

        ''' <summary>
        ''' Returns the control's underlying value from GetValue, not its display text. Callers can
        ''' compare this result with GetDefaultData for the same setting type. Unknown types return
        ''' an empty string.
        ''' </summary>
        Public Shared Function GetDisplayData(ByVal objControl As Windows.Forms.Control, _
                                              ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strRet As String = ""

            Dim objMfpControl As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strRet = objMfpControl.ctlLine2Setting.GetValue()
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    strRet = objMfpControl.ctlFaxIdName2.GetValue()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strRet = objMfpControl.ctlDialType2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strRet = objMfpControl.ctlNumberOfReceive2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strRet = objMfpControl.ctlTimeOfReceive2nd.GetValue()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lowercased so the result matches GetDefaultData, which also lowercases
                    ' CircuitMonitorSound.Enable. For example, "True" on one side and "true" on
                    ' the other both become "true" and compare equal.
                    strRet = objMfpControl.ctlSoundEnable2nd.GetValue().ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strRet = objMfpControl.ctlFaxIDMulti2.GetValue()
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strRet = objMfpControl.ctlRingPattern2nd.GetValue()
            End Select

            objMfpControl = Nothing
            Return strRet
        End Function

        ''' <summary>
        ''' Returns the text the control shows through GetText, for display only. Unlike
        ''' GetDisplayData it does not lowercase the sound setting, so its result should not be
        ''' compared with GetDefaultData.
        ''' </summary>
        Public Shared Function GetDisplayValue(ByVal objControl As Windows.Forms.Control, _
                                               ByVal enmType As CConst.TypeAdminSetting) As String

            Dim strRet As String = ""

            Dim objMfpControl As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strRet = objMfpControl.ctlLine2Setting.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    strRet = objMfpControl.ctlFaxIdName2.GetText()
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strRet = objMfpControl.ctlDialType2nd.GetText()
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strRet = objMfpControl.ctlNumberOfReceive2nd.GetText()
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strRet = objMfpControl.ctlTimeOfReceive2nd.GetText()
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    strRet = objMfpControl.ctlSoundEnable2nd.GetText()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strRet = objMfpControl.ctlFaxIDMulti2.GetText()
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strRet = objMfpControl.ctlRingPattern2nd.GetText()
            End Select

            objMfpControl = Nothing
            Return strRet
        End Function

        ''' <summary>
        ''' Returns the child control for the setting type so the caller can work with it directly.
        ''' A type with no branch falls through to Nothing.
        ''' </summary>
        Public Shared Function GetControl(ByVal objControl As Windows.Forms.Control, _
                                          ByVal enmType As CConst.TypeAdminSetting) As Windows.Forms.Control

            Dim objMfpControl As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objMfpControl.ctlLine2Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    Return objMfpControl.ctlFaxIdName2
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objMfpControl.ctlDialType2nd
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    Return objMfpControl.ctlNumberOfReceive2nd
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    Return objMfpControl.ctlTimeOfReceive2nd
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objMfpControl.ctlSoundEnable2nd
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    Return objMfpControl.ctlFaxIDMulti2
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    Return objMfpControl.ctlRingPattern2nd
            End Select
            objMfpControl = Nothing
            Return Nothing
        End Function

        ''' <summary>
        ''' Builds the default for one setting from the original device admin setting, in the same
        ''' value form that GetDisplayData returns. objOriginalDeviceAdminSetting is dereferenced
        ''' before the Select, so it must not be Nothing for any type.
        ''' </summary>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As Device.CDeviceAdminSetting, _
                                              ByVal enmType As CConst.TypeAdminSetting, _
                                              ByVal objControl As Windows.Forms.Control) As String
            Dim strReturn As String = ""
            Dim objMultiLinesSetting As Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = _
                                                objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    strReturn = objMultiLinesSetting.LineSetting.Line2Setting

                ' The name default is not stored as a plain field. The FaxIdName2 control converts
                ' FaxSender.Default2 through its GetDefaultValue, so objControl is used only in
                ' this branch.
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    strReturn = GetControlType(objControl).ctlFaxIdName2.GetDefaultValue( _
                                                objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)

                Case CConst.TypeAdminSetting.ctlDialType2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    ' Lowercased to match the lowercased GetValue result in GetDisplayData for the
                    ' same setting.
                    strReturn = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower

                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    strReturn = objMultiLinesSetting.MultiLinesFaxID

                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    strReturn = objMultiLinesSetting.CircuitParameter.RingPattern

            End Select

            objMultiLinesSetting = Nothing

            Return strReturn
        End Function

        ''' <summary>
        ''' Only makes the matching control visible. It never hides the others, so the caller is
        ''' responsible for hiding any other controls it needs hidden.
        ''' </summary>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As Windows.Forms.Control, _
                                             ByVal enmType As CConst.TypeAdminSetting)

            Dim objMfpControl As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    objMfpControl.ctlLine2Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName2
                    objMfpControl.ctlFaxIdName2.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType2nd
                    objMfpControl.ctlDialType2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    objMfpControl.ctlNumberOfReceive2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    objMfpControl.ctlTimeOfReceive2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    objMfpControl.ctlSoundEnable2nd.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    objMfpControl.ctlFaxIDMulti2.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    objMfpControl.ctlRingPattern2nd.Visible = True
            End Select
            objMfpControl = Nothing
        End Sub

        ''' <summary>
        ''' Delegates the write-back of every control's value to the MfpMultiLineSetting2 itself.
        ''' The setting object is passed ByRef through to that call.
        ''' </summary>
        Public Shared Sub GUIToObject(ByVal objControl As Windows.Forms.Control, _
                                      ByRef objDeviceAdminSetting As Device.CDeviceAdminSetting)
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' Binds all eight child controls in one pass. Each gets its define item or item list, the
        ''' shared ToolTip1 and objParameterInfo. objDevice must be set because it is dereferenced
        ''' for the sender list, the dial types and the market area.
        ''' </summary>
        Public Shared Sub InitControl(ByVal objControl As Windows.Forms.Control, _
                                      ByVal objParameterInfo As CParameterInfo, _
                                      ByVal objDevice As CDevice)
            Dim objFaxMarketArea As FaxMarketAreaType
            Dim objDefineItem As Define.Objects.Defines.Parameter.CDefineItem

            Dim objMfpControl As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting2 = GetControlType(objControl)

            ' List-based controls get both a define item and the list of selectable items.
            objMfpControl.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), _
                                                      Utility.CAdmin.GetLine2SettingItemList(), _
                                                      objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The fax ID name has no define item; GetDefineItem has no branch for it. Its choices
            ' come from the sender list in the device's current admin setting, not the original
            ' one.
            objMfpControl.ctlFaxIdName2.InitControl(Nothing, _
                                        Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
                                        objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            objMfpControl.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), _
                                                     Utility.CAdmin.GetDialType2ndItemList(objDevice), _
                                                     objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The device is passed here so that GetDefineItem sets the receive-count Max for the
            ' device's fax market area before the control takes its range.
            objMfpControl.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, objDevice), _
                                                            GUI.UserComponent.PsaInputText.ControlType.NumericUpDownMin_Max, _
                                                            objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The receive-time range is overwritten on the returned define item before the control
            ' is bound: Korea 3 to 14, Taiwan 4 to 29, Thailand 0 to 8, and 0 to 45 for every
            ' other area. For example, a Taiwan device gets a control that accepts 4 through 29.
            objDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive2nd, objDevice)
            objFaxMarketArea = objDevice.WhatIsMyFaxMarketArea
            If objFaxMarketArea = FaxMarketAreaType.Korea Then
                objDefineItem.Min = "3"
                objDefineItem.Max = "14"
            ElseIf objFaxMarketArea = FaxMarketAreaType.Taiwan Then
                objDefineItem.Min = "4"
                objDefineItem.Max = "29"
            ElseIf objFaxMarketArea = FaxMarketAreaType.Thailand Then
                objDefineItem.Min = "0"
                objDefineItem.Max = "8"
            Else
                objDefineItem.Min = "0"
                objDefineItem.Max = "45"
            End If
            objMfpControl.ctlTimeOfReceive2nd.InitControl(objDefineItem, _
                                                          GUI.UserComponent.PsaInputText.ControlType.NumericUpDownMin_Max, _
                                                          objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ' The sound toggle uses the on and off messages from objParameterInfo as its two
            ' labels instead of a define item.
            objMfpControl.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, _
                                                        objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            ' The multi-line fax ID is a free-text input, bound with the ImeOn30Bytes input type.
            objMfpControl.ctlFaxIDMulti2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti2), _
                                                     GUI.UserComponent.PsaInputText.ControlType.ImeOn30Bytes, _
                                                     objMfpControl.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            objMfpControl.ctlRingPattern2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern2nd), _
                                                        Utility.CAdmin.GetRingPatternItemList(), _
                                                        objMfpControl.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            objMfpControl = Nothing
        End Sub

        ''' <summary>
        ''' Looks up the validation definition for a setting in the fax MultiLinesSetting defines.
        ''' objDevice is read only in the NumberOfReceive branch, where it can set the returned
        ''' item's Max.
        ''' </summary>
        Private Shared Function GetDefineItem( _
                ByVal enmType As CConst.TypeAdminSetting, _
                Optional ByVal objDevice As CDevice = Nothing) _
            As Define.Objects.Defines.Parameter.CDefineItem
            Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = _
                Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine2Setting
                    Return objMultiLinesSetting.LineSetting.Line2Setting

                Case CConst.TypeAdminSetting.ctlDialType2nd
                    Return objMultiLinesSetting.CircuitParameter.DialType

                Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
                    ' Only Hongkong (max 3) and China (max 2) lower the receive-count limit. Every
                    ' other region gets a Max of 15. A call without a device keeps whatever Max
                    ' the define item already holds.
                    If Not objDevice Is Nothing Then
                        Dim faxArea As FaxMarketAreaType = objDevice.WhatIsMyFaxMarketArea()
                        If FaxMarketAreaType.Hongkong = faxArea Then
                            objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                        ElseIf FaxMarketAreaType.China = faxArea Then
                            objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                        Else
                            objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End If
                    End If
                    ' The same item is returned whether or not Max was changed. With no device, it
                    ' keeps its existing limit.
                    Return objMultiLinesSetting.CircuitParameter.NumberOfReceive

                Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
                    Return objMultiLinesSetting.CircuitParameter.TimeOfReceive

                Case CConst.TypeAdminSetting.ctlSoundEnable2nd
                    Return objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable

                Case CConst.TypeAdminSetting.ctlFaxIDMulti2
                    Return objMultiLinesSetting.MultiLinesFaxID

                Case CConst.TypeAdminSetting.ctlRingPattern2nd
                    Return objMultiLinesSetting.CircuitParameter.RingPattern

            End Select

            objMultiLinesSetting = Nothing
            ' Types with no branch, such as ctlFaxIdName2, return Nothing, which matches
            ' InitControl passing Nothing for that control.
            Return Nothing

        End Function

        ''' <summary>
        ''' Returns True only when all of the following hold: the device supports a fourth fax line,
        ''' sender info apportion is enabled, Line4Setting is not "ReceiveOnly", and at least one
        ''' sender entry has IsEntry set.
        ''' </summary>
        Private Function IsFax2SenderEnable(ByVal objDeviceAdminSetting As Device.CDeviceAdminSetting) As Boolean
            Dim bIsFaxEmailCtrlSetData As Boolean = False
            ' The loop does not exit early, and a single entry with IsEntry set is enough to raise
            ' the flag. An empty sender list leaves the flag False, so the method returns False.
            For Each objFaxSenderInfo As Device.AdminSetting.Permanent.Parameter.CFaxSenderInfo In _
                objDeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
                If objFaxSenderInfo.IsEntry Then
                    bIsFaxEmailCtrlSetData = True
                End If
            Next
            ' AndAlso short-circuits, so later conditions are read only when the earlier ones
            ' hold. For example, if Line4Setting is "ReceiveOnly", the result is False however
            ' many sender entries exist.
            If objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th AndAlso _
                objDeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion AndAlso _
                objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly" Then
                If bIsFaxEmailCtrlSetData Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
