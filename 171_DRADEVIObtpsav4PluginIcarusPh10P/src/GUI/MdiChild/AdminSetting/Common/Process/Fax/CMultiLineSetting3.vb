' Maps each third-line fax setting key (CConst.TypeAdminSetting) to one of eight child controls on
' an MfpMultiLineSetting3 panel, so shared admin-setting code can read, show, default or reveal a
' single item by key. Every public method first casts the passed Control to that panel type with
' GetControlType and then dispatches on the key. InitControl gives each child its definition, item
' list or input type, and its range. GetDefaultData reads the device's stored settings rather than
' the panel. GUIToObject hands the write-back to the panel itself.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Common.Process
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.PluginInterface.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
	Public Class CMultiLineSetting3
#Region "- Declaration -"

		''' <summary>
		''' Upper bounds for the number of receiving rings. They are strings because they are
		''' written into a definition's Max field, and only GetDefineItem uses them.
		''' </summary>
		Private Const DEF_NUMBEROFRECIVE_15 As String = "15"
		Private Const DEF_NUMBEROFRECIVE_3 As String = "3"
		Private Const DEF_NUMBEROFRECIVE_2 As String = "2"

#End Region

#Region "GUI TO OBJECT"
		''' <summary>
		''' CType throws InvalidCastException for any control that is not an MfpMultiLineSetting3
		''' rather than returning Nothing, so every public member below requires that exact panel
		''' type.
		''' </summary>
		Private Shared Function GetControlType(objControl As Control) As AdminSetting.Fax.MfpMultiLineSetting3
			Return CType(objControl, AdminSetting.Fax.MfpMultiLineSetting3)
		End Function
#End Region

#Region "GetDisplayData"
		''' <summary>
		''' Returns the stored value (GetValue) of the child selected by enmType. A key not listed
		''' here leaves strRet at its initial empty string.
		''' </summary>
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim control As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
			Dim strRet As String = ""

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					strRet = control.ctlLine3Setting.GetValue
				Case CConst.TypeAdminSetting.ctlFaxIdName3
					strRet = control.ctlFaxIdName3.GetValue
				Case CConst.TypeAdminSetting.ctlDialType3rd
					strRet = control.ctlDialType3rd.GetValue
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					strRet = control.ctlRingPattern3rd.GetValue
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					strRet = control.ctlNumberOfReceive3rd.GetValue
				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					strRet = control.ctlTimeOfReceive3rd.GetValue
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					' Lowercased so the result has the same casing as GetDefaultData, which
					' lowercases IsEnable_OnOff.ToString() for the same key.
					strRet = control.ctlSoundEnable3rd.GetValue.ToLower()
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					strRet = control.ctlFaxIDMulti3.GetValue
			End Select
			' Clearing the local only drops this method's reference to the panel; the panel and
			' its children are not changed.
			control = Nothing

			Return strRet
		End Function

#End Region

#Region "Get Display Value"
		''' <summary>
		''' Uses the same dispatch as GetDisplayData but calls GetText instead of GetValue. Nothing
		''' is lowercased here, including the sound toggle.
		''' </summary>
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			Dim control As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
			Dim strRet As String = ""

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					strRet = control.ctlLine3Setting.GetText
				Case CConst.TypeAdminSetting.ctlFaxIdName3
					strRet = control.ctlFaxIdName3.GetText
				Case CConst.TypeAdminSetting.ctlDialType3rd
					strRet = control.ctlDialType3rd.GetText
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					strRet = control.ctlRingPattern3rd.GetText
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					strRet = control.ctlNumberOfReceive3rd.GetText
				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					strRet = control.ctlTimeOfReceive3rd.GetText
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					strRet = control.ctlSoundEnable3rd.GetText
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					strRet = control.ctlFaxIDMulti3.GetText
			End Select
			control = Nothing

			Return strRet

		End Function
#End Region

#Region "Get Control"
		''' <summary>
		''' Returns the child control itself, so callers can act on it directly; any unlisted key
		''' falls through to the final Return Nothing.
		''' </summary>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			Dim control As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					Return control.ctlLine3Setting
				Case CConst.TypeAdminSetting.ctlFaxIdName3
					Return control.ctlFaxIdName3
				Case CConst.TypeAdminSetting.ctlDialType3rd
					Return control.ctlDialType3rd
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					Return control.ctlRingPattern3rd
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					Return control.ctlNumberOfReceive3rd
				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					Return control.ctlTimeOfReceive3rd
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					Return control.ctlSoundEnable3rd
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					Return control.ctlFaxIDMulti3
				Case Else
					control = Nothing
			End Select

			Return Nothing

		End Function
#End Region

#Region "Get Default Data"
		''' <summary>
		''' Values come from objOriginalDeviceAdminSetting's MultiLinesSetting, using its
		''' LineSetting.Line3Setting, CircuitParameter3 and MultiLinesFaxID3 fields. objControl is
		''' used only for the Fax ID name, whose child converts FaxSender.Default3 through
		''' GetDefaultValue.
		''' </summary>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, ByVal enmType As CConst.TypeAdminSetting, ByVal objControl As Control) As String
			Dim strRet As String = ""
			Dim objLine As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting = _
				objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					strRet = objLine.LineSetting.Line3Setting
				Case CConst.TypeAdminSetting.ctlFaxIdName3
					strRet = GetControlType(objControl).ctlFaxIdName3.GetDefaultValue(objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3)
				Case CConst.TypeAdminSetting.ctlDialType3rd
					strRet = objLine.CircuitParameter3.DialType
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					strRet = objLine.CircuitParameter3.RingPattern
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					strRet = objLine.CircuitParameter3.NumberOfReceive
				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					strRet = objLine.CircuitParameter3.TimeOfReceive
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					' Lowercased to match the casing GetDisplayData returns for ctlSoundEnable3rd.
					strRet = objLine.CircuitParameter3.CircuitMonitorSound.IsEnable_OnOff.ToString().ToLower()
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					strRet = objLine.MultiLinesFaxID3
			End Select
			objLine = Nothing

			Return strRet

		End Function
#End Region

#Region "VisibleTargetPanel"
		''' <summary>
		''' Only sets the chosen child visible. It never hides the others, so hiding must be done
		''' before this is called if only one item should show.
		''' </summary>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			Dim control As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					control.ctlLine3Setting.Visible = True
				Case CConst.TypeAdminSetting.ctlFaxIdName3
					control.ctlFaxIdName3.Visible = True
				Case CConst.TypeAdminSetting.ctlDialType3rd
					control.ctlDialType3rd.Visible = True
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					control.ctlRingPattern3rd.Visible = True
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					control.ctlNumberOfReceive3rd.Visible = True
				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					control.ctlTimeOfReceive3rd.Visible = True
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					control.ctlSoundEnable3rd.Visible = True
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					control.ctlFaxIDMulti3.Visible = True
			End Select
			control = Nothing
		End Sub
#End Region

#Region "GUI TO OBJECT"
		''' <summary>
		''' The panel's own GUIToObject writes the settings; ByRef lets that call see the caller's
		''' variable.
		''' </summary>
		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As CDeviceAdminSetting)
			Dim objPanel As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
			objPanel.GUIToObject(objDeviceAdminSetting)
			objPanel = Nothing
		End Sub
#End Region

#Region "INIT"
		''' <summary>
		''' Initialize Data to Panel base on Default Value in Define or Setting Value stored in Object
		''' </summary>
		''' <param name="objControl">Child UserControl (Each of Panel is like an Window)</param>
		''' <param name="objParameterInfo">Language parameter type (contains all string in local language)</param>
		''' <remarks></remarks>
		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)
			' Each child gets a definition (or Nothing), a source list or input type, the shared
			' ToolTip1, the language parameters, and DoDispValueOnSpread.Yes. The device argument
			' is used for the Fax ID name list, the dial type list, and the ring and time ranges.
			Dim ctlPanel As AdminSetting.Fax.MfpMultiLineSetting3 = GetControlType(objControl)
			'Initialized "Line3" = Setting
			ctlPanel.ctlLine3Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine3Setting), _
												 Utility.CAdmin.GetLine2SettingItemList, ctlPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			'Initialized "Fax ID Name No. 3"
			ctlPanel.ctlFaxIdName3.InitControl(Nothing, Utility.CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
											   ctlPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			'Initialized "Dial type" = 2nd Line/3rd Line
			ctlPanel.ctlDialType3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType3rd), _
				  Utility.CAdmin.GetDialType2ndItemList(objDevice), ctlPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			'Initialized "Ring pattern" = TEL/FAX/(all other patterns)
			ctlPanel.ctlRingPattern3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern3rd), _
					Utility.CAdmin.GetRingPatternItemList, ctlPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			'Initialized "Number of receiving rings"
			ctlPanel.ctlNumberOfReceive3rd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive3rd, objDevice), _
				 UserComponent.PsaInputText.ControlType.InputInteger, ctlPanel.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			'Initialized "Time before receiving"
			Dim definedTimeOfReceive As CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive3rd, objDevice)
			' Narrows the time-before-receiving range by market area: Type2 allows 3 to 14, Type1
			' allows 4 to 29, LA_Paraguay allows 0 to 8, and every other area allows 0 to 45. For
			' example, a Type1 device gets Min "4" and Max "29", so 30 is outside the range handed
			' to ctlTimeOfReceive3rd. GetDefineItem leaves TimeOfReceive unchanged, so these are
			' the bounds the control receives.
			Select Case objDevice.WhatIsMyFaxMarketArea()
				Case CEnumDefine.FaxMarketAreaType.Type2
					definedTimeOfReceive.Min = CStr(3)
					definedTimeOfReceive.Max = CStr(14)
				Case CEnumDefine.FaxMarketAreaType.Type1
					definedTimeOfReceive.Min = CStr(4)
					definedTimeOfReceive.Max = CStr(29)
				Case CEnumDefine.FaxMarketAreaType.LA_Paraguay
					definedTimeOfReceive.Min = CStr(0)
					definedTimeOfReceive.Max = CStr(8)
				Case Else
					definedTimeOfReceive.Min = CStr(0)
					definedTimeOfReceive.Max = CStr(45)
			End Select

			' The definition with the area-specific Min and Max is passed here, so this call must
			' stay after the Select above.
			ctlPanel.ctlTimeOfReceive3rd.InitControl(definedTimeOfReceive, _
			UserComponent.PsaInputText.ControlType.InputInteger, ctlPanel.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			'Initialized "Make the sounds of confirming the call status"
			ctlPanel.ctlSoundEnable3rd.InitControl(objParameterInfo.MsgFuncSetting, _
												   objParameterInfo.MsgFuncNoSetting, ctlPanel.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			'Initialized "MultiLinesFaxID"
			ctlPanel.ctlFaxIDMulti3.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti3), _
				  UserComponent.PsaInputText.ControlType.InputAvailableCharaterPhoneNumberForFax, ctlPanel.ToolTip1, objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)


			' Drops only the local reference; the initialized panel is kept by whoever owns it.
			ctlPanel = Nothing

		End Sub
#End Region

#Region "GetDefineItem"
		''' <summary>
		''' Definitions come from Define.Validater's MultiLinesSetting, using its shared
		''' CircuitParameter and MultiLinesFaxID entries rather than per-line ones. ctlFaxIdName3 is
		''' not listed and returns Nothing, the same value InitControl passes for that child.
		''' objDevice is optional and affects only the ring count.
		''' </summary>
		Private Shared Function GetDefineItem(enmType As CConst.TypeAdminSetting, Optional objDevice As CDevice = Nothing) As CDefineItem
			Dim objLine As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting = _
				Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting

			Select Case enmType
				Case CConst.TypeAdminSetting.ctlLine3Setting
					' ctlLine3Setting maps to the Line2Setting definition, the same pairing as the
					' Line2 item list InitControl uses for it.
					Return objLine.LineSetting.Line2Setting
				Case CConst.TypeAdminSetting.ctlDialType3rd
					Return objLine.CircuitParameter.DialType
				Case CConst.TypeAdminSetting.ctlRingPattern3rd
					Return objLine.CircuitParameter.RingPattern
				Case CConst.TypeAdminSetting.ctlNumberOfReceive3rd
					'start 0013211: [Control Panel] Fax>Admin setting>Security setting - Some user can input value 3 to 15 time receiving calls. 

					If objDevice IsNot Nothing Then
						' Only Type5 and European lower the upper bound, to 3 and 2 rings. Every
						' other region gets 15 rings; a call made without a device returns the Max the
						' definition already holds. Max is written onto the returned definition
						' object itself, not onto a copy made here.
						Select Case objDevice.WhatIsMyFaxMarketArea()
							' Worked example: a Type5 device sets Max to "3", so the ring control
							' allows at most 3 rings.
							Case CEnumDefine.FaxMarketAreaType.Type5
								'Taiwan
								objLine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3
							' A European device sets Max to "2".
							Case CEnumDefine.FaxMarketAreaType.European
								'European
								objLine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2
							' Any other area sets Max to "15".
							Case Else
								objLine.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15
						End Select
					End If
					' With a device, this returns the definition whose Max was just set. Without
					' one, Max is whatever the definition object already holds, which may include
					' a value written by an earlier call that did pass a device.
					Return objLine.CircuitParameter.NumberOfReceive
				'end 0013211: [Control Panel] Fax>Admin setting>Security setting - Some user can input value 3 to 15 time receiving calls. 

				Case CConst.TypeAdminSetting.ctlTimeOfReceive3rd
					' Returned without changing its range. InitControl sets Min and Max on it
					' afterwards, based on the market area.
					Return objLine.CircuitParameter.TimeOfReceive
				Case CConst.TypeAdminSetting.ctlSoundEnable3rd
					' ctlSoundEnable3rd has a definition here, although InitControl initializes
					' that child from message strings and does not call GetDefineItem for it.
					Return objLine.CircuitParameter.CircuitMonitorSound.Enable
				Case CConst.TypeAdminSetting.ctlFaxIDMulti3
					Return objLine.MultiLinesFaxID
				Case Else
					objLine = Nothing
			End Select

			' Reached for any key not listed above, including ctlFaxIdName3.
			Return Nothing

		End Function
#End Region

	End Class
End Namespace
