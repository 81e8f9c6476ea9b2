' Connects eight third-line fax settings to the matching child controls of an MfpMultiLineSetting3
' panel, to their stored values and to their defaults. A CConst.TypeAdminSetting value picks the
' setting. Each shared method first casts the passed Control through GetControlType, then uses a
' Select Case on that value to reach one child control. InitControl sets up every child control
' with a define item from GetDefineItem, an item list or input type, the panel's ToolTip1 and the
' parameter info, and it narrows some ranges by the device's fax market area. GetDefaultData reads
' defaults from the device admin setting data object, and GUIToObject leaves the write-back to the
' panel itself.
Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
    ''' <summary>
    ''' Holds no instance state: every member is Shared and the constructor does nothing, so callers
    ''' use the class without creating an instance.
    ''' </summary>
    Public Class CMultiLineSetting3

#Region "Const"
        ''' <summary>
        ''' Upper limits for the number-of-receive field, chosen by fax market area in
        ''' GetDefineItem. Like the other Min and Max values assigned in this class, they are held
        ''' as text.
        ''' </summary>
        Private Const DEF_NUMBEROFRECIVE_15 = "15"
        Private Const DEF_NUMBEROFRECIVE_3 = "3"
        Private Const DEF_NUMBEROFRECIVE_2 = "2"
#End Region

#Region "New"
        ''' <summary>
        ''' new
        ''' </summary> 
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' get Control Type
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetControlType(ByVal objControl As System.Windows.Forms.Control) As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3
            ' CType throws InvalidCastException when objControl is some other control type. A
            ' Nothing argument passes through as Nothing, and the caller then fails at its first
            ' member access on the result.
            Return CType(objControl, GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3)
        End Function

        ''' <summary>
        ''' GetDisplayData
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayData(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String

            ' Starts as an empty string, so a setting type that matches no case below returns ""
            ' instead of Nothing.
            Dim strData As String = ""

            Dim ctlSetting As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
            ' Reads each child control's GetValue, its stored value. GetDisplayValue reads GetText
            ' for the same controls to get the shown text, so the two methods differ only in which
            ' accessor they call.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strData = ctlSetting.ctlLine3Setting.GetValue

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    strData = ctlSetting.ctlFaxIdName3.GetValue

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strData = ctlSetting.ctlDialType3rd.GetValue

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strData = ctlSetting.ctlRingPattern3rd.GetValue

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strData = ctlSetting.ctlNumberOfReceive3rd.GetValue

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strData = ctlSetting.ctlTimeOfReceive3rd.GetValue

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    ' Lowercased so the value can be compared with GetDefaultData, which also
                    ' lowercases the sound-enable default. Without this, a value and a default
                    ' that differ only in letter case would not match.
                    strData = ctlSetting.ctlSoundEnable3rd.GetValue.ToLower

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    strData = ctlSetting.ctlFaxIDMulti3.GetValue
            End Select

            ctlSetting = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' GetDisplayValue
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDisplayValue(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As String
            ' An unmatched setting type returns "", the same as in GetDisplayData.
            Dim strData As String = ""

            Dim ctlSetting As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
            ' Each case returns the text the control shows to the user through GetText, not the
            ' underlying value used by GetDisplayData.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strData = ctlSetting.ctlLine3Setting.GetText

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    strData = ctlSetting.ctlFaxIdName3.GetText

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strData = ctlSetting.ctlDialType3rd.GetText

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strData = ctlSetting.ctlRingPattern3rd.GetText

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strData = ctlSetting.ctlNumberOfReceive3rd.GetText

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strData = ctlSetting.ctlTimeOfReceive3rd.GetText

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    strData = ctlSetting.ctlSoundEnable3rd.GetText

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    strData = ctlSetting.ctlFaxIDMulti3.GetText
            End Select

            ctlSetting = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' GetControl
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetControl(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting) As System.Windows.Forms.Control

            Dim ctlSetting As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
            ' Returns the child control itself so callers can work on it directly, for example to
            ' focus it or read its state.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    Return ctlSetting.ctlLine3Setting

                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    Return ctlSetting.ctlFaxIdName3

                Case CConst.TypeAdminSetting.ctlDialType3rd
                    Return ctlSetting.ctlDialType3rd

                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    Return ctlSetting.ctlRingPattern3rd

                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    Return ctlSetting.ctlNumberOfReceive3rd

                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    Return ctlSetting.ctlTimeOfReceive3rd

                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    Return ctlSetting.ctlSoundEnable3rd

                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    Return ctlSetting.ctlFaxIDMulti3

                ' Any setting type outside these eight returns Nothing, so callers must check the
                ' result before using it.
                Case Else
                    ctlSetting = Nothing
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Get DefaultData
        ''' </summary>
        ''' <param name="objOriginalDeviceAdminSetting"></param>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As System.Windows.Forms.Control) As String
            Dim strData As String = ""
            ' Defaults come from objOriginalDeviceAdminSetting, not from the controls. Third-line
            ' values are read from LineSetting.Line3Setting, CircuitParameter3 and
            ' MultiLinesFaxID3, while objControl is used only for the fax ID name case.
            Dim objMultiLinesSetting As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    strData = objMultiLinesSetting.LineSetting.Line3Setting
                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    ' The fax ID name default is worked out by the control's own GetDefaultValue
                    ' from FaxSender.Default3. For this case only, objControl must be the
                    ' MfpMultiLineSetting3 panel, or the cast in GetControlType fails.
                    strData = GetControlType(objControl).ctlFaxIdName3.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)
                Case CConst.TypeAdminSetting.ctlDialType3rd
                    strData = objMultiLinesSetting.CircuitParameter3.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    strData = objMultiLinesSetting.CircuitParameter3.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    strData = objMultiLinesSetting.CircuitParameter3.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    strData = objMultiLinesSetting.CircuitParameter3.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    ' The value is converted with ToString and then lowercased, so a value that
                    ' prints as True becomes "true". This matches the lowercased result
                    ' GetDisplayData gives for ctlSoundEnable3rd.
                    strData = objMultiLinesSetting.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()
                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    ' An unmatched setting type leaves strData as "".
                    strData = objMultiLinesSetting.MultiLinesFaxID3
            End Select
            objMultiLinesSetting = Nothing
            Return strData
        End Function

        ''' <summary>
        ''' init when first load
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="enmType"></param>
        ''' <remarks></remarks>
        Public Shared Sub VisibleTargetPanel(ByVal objControl As System.Windows.Forms.Control, ByVal enmType As CConst.TypeAdminSetting)
            Dim objSetting As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
            ' Only makes the selected child control visible. Nothing is hidden here, so controls
            ' shown by earlier calls stay visible, and an unmatched type changes nothing.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    objSetting.ctlLine3Setting.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIdName3
                    objSetting.ctlFaxIdName3.Visible = True
                Case CConst.TypeAdminSetting.ctlDialType3rd
                    objSetting.ctlDialType3rd.Visible = True
                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    objSetting.ctlRingPattern3rd.Visible = True
                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    objSetting.ctlNumberOfReceive3rd.Visible = True
                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    objSetting.ctlTimeOfReceive3rd.Visible = True
                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    objSetting.ctlSoundEnable3rd.Visible = True
                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    objSetting.ctlFaxIDMulti3.Visible = True
            End Select
            objSetting = Nothing
        End Sub

        ''' <summary>
        ''' GUI To Object
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objDeviceAdminSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub GUIToObject(ByVal objControl As System.Windows.Forms.Control, ByRef objDeviceAdminSetting As DataObjectV67.Device.CDeviceAdminSetting)
            ' The setting object is passed ByRef, so the panel's GUIToObject writes the edited
            ' values into the caller's CDeviceAdminSetting.
            GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
        End Sub

        ''' <summary>
        ''' init control
        ''' </summary>
        ''' <param name="objControl"></param>
        ''' <param name="objParameterInfo"></param>
        ''' <param name="objDevice"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitControl(ByVal objControl As System.Windows.Forms.Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As DataObjectV67.CDevice)
            ' Each child control gets a define item from GetDefineItem, a choice list from
            ' Utility.CAdmin or an input text type, the shared ToolTip1 and the parameter info.
            ' The fax ID name control gets no define item, and its list is built from the device's
            ' FaxSenderInfoList. The number-of-receive and time-of-receive items are requested
            ' with objDevice, so market-area limits can be applied. Sound enable takes its two
            ' texts from objParameterInfo.MsgFuncSetting and MsgFuncNoSetting.
            Dim ctlSetting As GUI.MdiChild.AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

            'Line 3 Setting
            ctlSetting.ctlLine3Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine3Setting), Utility.CAdmin.GetLine2SettingItemList(), ctlSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'FaxId(Name)
            ctlSetting.ctlFaxIdName3.InitControl(Nothing, Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), ctlSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'Dial type
            ctlSetting.ctlDialType3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType3rd), Utility.CAdmin.GetDialType2ndItemList(objDevice), ctlSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

            'Ring pattern
            ctlSetting.ctlRingPattern3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern3rd), Utility.CAdmin.GetRingPatternItemList(), ctlSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'Number of Receive 
            ctlSetting.ctlNumberOfReceive3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive3rd, objDevice), GUI.UserComponent.PsaInputText.ControlType.PlainTextBox, ctlSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'Time of recive(sec)
            Dim objTimeOfReceive As Define.Objects.Defines.Parameter.CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive3rd, objDevice)
            ' Overwrites the Min and Max of the item GetDefineItem returned before it reaches the
            ' control. For example, a USA device limits the field to 3 through 14 and a ThaiLand
            ' device to 4 through 29. An area not listed falls to Case Else and gets 0 through 45.
            Select Case objDevice.WhatIsMyFaxMarketArea()
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.USA
                    objTimeOfReceive.Min = "3"
                    objTimeOfReceive.Max = "14"
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.ThaiLand
                    objTimeOfReceive.Min = "4"
                    objTimeOfReceive.Max = "29"
                Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.EMEAC '2.0L
                    ' EMEAC devices get the narrowest range starting at zero, 0 through 8.
                    objTimeOfReceive.Min = "0"
                    objTimeOfReceive.Max = "8"
                Case Else
                    objTimeOfReceive.Min = "0"
                    objTimeOfReceive.Max = "45"
            End Select

            ' Receives the item with the range set just above, so the field's allowed values
            ' follow the device's market area.
            ctlSetting.ctlTimeOfReceive3rd.InitControl(objTimeOfReceive, GUI.UserComponent.PsaInputText.ControlType.PlainTextBox, ctlSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
            'Sound enable 
            ctlSetting.ctlSoundEnable3rd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, ctlSetting.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
            'MultiLinesFaxID 
            ctlSetting.ctlFaxIDMulti3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti3), GUI.UserComponent.PsaInputText.ControlType.PlainTextMultiLine, ctlSetting.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

            ctlSetting = Nothing
        End Sub

        ''' <summary>
        ''' Get Define Item
        ''' </summary>
        ''' <param name="enmType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, Optional ByVal objDevice As DataObjectV67.CDevice = Nothing) As Define.Objects.Defines.Parameter.CDefineItem
            ' Every define item comes from the Fax MultiLinesSetting definitions in
            ' Define.Validater.DefDevicePermanentSetting_Fax. Its CircuitParameter members are
            ' used for the third-line controls.
            Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting
            ' ctlFaxIdName3 has no case here and falls to Case Else, which returns Nothing.
            ' InitControl likewise passes Nothing as that control's define item.
            Select Case enmType
                Case CConst.TypeAdminSetting.ctlLine3Setting
                    Return objMultiLinesSetting.LineSetting.Line2Setting
                Case CConst.TypeAdminSetting.ctlDialType3rd
                    Return objMultiLinesSetting.CircuitParameter.DialType
                Case CConst.TypeAdminSetting.ctlRingPattern3rd
                    Return objMultiLinesSetting.CircuitParameter.RingPattern
                Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
                    '2.0L 
                    If Not objDevice Is Nothing Then
                        ' Hong Kong gets Max 3, UK Max 2 and other areas Max 15. A call with no
                        ' device returns the item with whatever Max it already holds.
                        Select Case objDevice.WhatIsMyFaxMarketArea()
                            ' The Max is set on the NumberOfReceive item before it is returned. A
                            ' UK device therefore hands ctlNumberOfReceive3rd.InitControl an item
                            ' with a Max of 2.
                            Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.HongKong
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
                            Case DataObjectV67.Device.Common.CEnumDefine.FaxMarketAreaType.UK
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
                            Case Else
                                objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
                        End Select
                    End If
                    Return objMultiLinesSetting.CircuitParameter.NumberOfReceive
                Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
                    ' Returned without any range change here. InitControl sets its Min and Max by
                    ' market area after this returns.
                    Return objMultiLinesSetting.CircuitParameter.TimeOfReceive
                Case CConst.TypeAdminSetting.ctlSoundEnable3rd
                    ' InitControl in this class does not request this item. It sets up
                    ' ctlSoundEnable3rd from message texts instead.
                    Return objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable
                Case CConst.TypeAdminSetting.ctlFaxIDMulti3
                    Return objMultiLinesSetting.MultiLinesFaxID
                ' Setting types with no define item, including ctlFaxIdName3, get Nothing.
                Case Else
                    objMultiLinesSetting = Nothing
                    Return Nothing
            End Select
        End Function

#End Region
    End Class

End Namespace
