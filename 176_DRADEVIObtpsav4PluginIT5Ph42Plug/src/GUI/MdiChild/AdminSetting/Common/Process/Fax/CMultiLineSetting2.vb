' Static helpers that tie each second-line fax setting item, picked by a CConst.TypeAdminSetting
' value, to the matching child control of an MfpMultiLineSetting2 panel and to the matching field
' of the device's multi-line fax settings. Each public method first casts the passed control with
' GetControlType. It then branches on the item type to read a value, read display text, fetch the
' child control, read the device default, or make the control visible. InitControl loads every
' child control using define items from GetDefineItem, which also adjusts the receive-count
' maximum by fax market area, while GUIToObject hands the whole write-back to the panel itself. An
' item type a method does not list falls through: strings come back empty, and controls and define
' items come back Nothing.
Option Strict On
Option Explicit On

Imports System.Math
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.UserControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.UserComponent.PsaInputText
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility

Namespace GUI.MdiChild.AdminSetting.Common.Process.Fax
	''' <summary>
	''' Every member is Shared except IsFax2SenderEnable, which needs an instance; apart from its
	''' constants the class holds no state of its own.
	''' </summary>
	Public Class CMultiLineSetting2

#Region "Constant"

		'最大数のデフォルト値(日本仕向)
		Const DEF_NUMBEROFRECIVE_15 As String = "15"
		'最大数のデフォルト値(他仕向)
		Const DEF_NUMBEROFRECIVE_3 As String = "3"
		'最大数のデフォルト値(台湾仕向)
		Const DEF_NUMBEROFRECIVE_2 As String = "2"

#End Region

#Region "GetControlType"

		''' <summary>
		''' DirectCast succeeds only when the control is an MfpMultiLineSetting2 or derives from it;
		''' any other control type raises InvalidCastException, and Nothing passes through
		''' unchanged, so the caller's next member access fails instead.
		''' </summary>
		Private Shared Function GetControlType(objControl As Control) As MfpMultiLineSetting2

			Return DirectCast(objControl, MfpMultiLineSetting2)

		End Function

#End Region

#Region "GetDisplayData"
		''' <summary>
		''' 各種コントロールから表示用データを取得する。（同一順序内容での更新チェック用）
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Stays empty when enmType names an item not listed below, which matches the empty
			' string GetDefaultData returns for the same item.
			Dim strValue As String = ""
			Dim objDeviceType = GetControlType(objControl)

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting

					' GetValue is used in every branch here, while GetDisplayValue calls GetText
					' on the same controls, so this method and GetDefaultData yield strings that
					' can be compared item by item.
					strValue = objDeviceType.ctlLine2Setting.GetValue()

				Case CConst.TypeAdminSetting.ctlFaxIdName2

					strValue = objDeviceType.ctlFaxIdName2.GetValue()

				Case CConst.TypeAdminSetting.ctlDialType2nd

					strValue = objDeviceType.ctlDialType2nd.GetValue()

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd

					strValue = objDeviceType.ctlNumberOfReceive2nd.GetValue()

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd

					strValue = objDeviceType.ctlTimeOfReceive2nd.GetValue()

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd

					' Lowercased because GetDefaultData also lowercases the device's monitor sound
					' Enable string; a control value of "True" and a device value of "true" then
					' both become "true" and compare equal.
					strValue = objDeviceType.ctlSoundEnable2nd.GetValue().ToLower()

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2

					strValue = objDeviceType.ctlFaxIDMulti2.GetValue()

				Case CConst.TypeAdminSetting.ctlRingPattern2nd

					strValue = objDeviceType.ctlRingPattern2nd.GetValue()

			End Select

			' Clearing the local only drops this method's reference; the panel and its child
			' controls are unaffected.
			objDeviceType = Nothing

			Return strValue

		End Function
#End Region

#Region "GetDisplayValue"
		''' <summary>
		''' 各種コントロールから表示用データを取得する
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String

			' Same branches as GetDisplayData, but each case calls GetText, and the sound item is
			' not lowercased here.
			Dim strValue As String = ""
			Dim objDeviceType = GetControlType(objControl)

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting

					strValue = objDeviceType.ctlLine2Setting.GetText()

				Case CConst.TypeAdminSetting.ctlFaxIdName2

					strValue = objDeviceType.ctlFaxIdName2.GetText()

				Case CConst.TypeAdminSetting.ctlDialType2nd

					strValue = objDeviceType.ctlDialType2nd.GetText()

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd

					strValue = objDeviceType.ctlNumberOfReceive2nd.GetText()

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd

					strValue = objDeviceType.ctlTimeOfReceive2nd.GetText()

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd

					strValue = objDeviceType.ctlSoundEnable2nd.GetText()

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2

					strValue = objDeviceType.ctlFaxIDMulti2.GetText()

				Case CConst.TypeAdminSetting.ctlRingPattern2nd

					strValue = objDeviceType.ctlRingPattern2nd.GetText()

			End Select

			objDeviceType = Nothing

			Return strValue

		End Function
#End Region

#Region "GetControl"
		''' <summary>
		''' 各種コントロールを取得する
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control
			Dim objWork As MfpMultiLineSetting2

			objWork = GetControlType(objControl)
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting

					' Assigning to the function name sets the return value; control then runs to
					' End Select, and the function returns that child control.
					GetControl = objWork.ctlLine2Setting

				Case CConst.TypeAdminSetting.ctlFaxIdName2

					GetControl = objWork.ctlFaxIdName2

				Case CConst.TypeAdminSetting.ctlDialType2nd

					GetControl = objWork.ctlDialType2nd

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd

					GetControl = objWork.ctlNumberOfReceive2nd

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd

					GetControl = objWork.ctlTimeOfReceive2nd

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd

					GetControl = objWork.ctlSoundEnable2nd

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2

					GetControl = objWork.ctlFaxIDMulti2

				Case CConst.TypeAdminSetting.ctlRingPattern2nd

					GetControl = objWork.ctlRingPattern2nd

				' An unlisted item type returns Nothing, so the caller receives Nothing rather
				' than an exception.
				Case Else
					objWork = Nothing
					GetControl = Nothing
			End Select

		End Function
#End Region

#Region "GetDefaultData"
		''' <summary>
		''' 各種コントロールのデフォルト値を取得する
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting"></param>
		''' <param name="enmType"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As CDeviceAdminSetting, _
											  ByVal enmType As CConst.TypeAdminSetting, _
											  ByVal objControl As Control) As String

			Dim strValue As String = ""
			Dim objMultiLinesSetting As CMultiLinesSetting

			' Every case except the FAX-ID name reads from the MultiLinesSetting of the original
			' device settings passed in, not from the controls.
			objMultiLinesSetting = objOriginalDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting

			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting

					strValue = objMultiLinesSetting.LineSetting.Line2Setting

				Case CConst.TypeAdminSetting.ctlFaxIdName2

					' The FAX-ID name default is not held in MultiLinesSetting; the control's
					' GetDefaultValue turns the sender's Default2 entry into the returned string,
					' so objControl must be the panel for this item alone.
					strValue = GetControlType(objControl).ctlFaxIdName2.GetDefaultValue( _
								objOriginalDeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2)

				Case CConst.TypeAdminSetting.ctlDialType2nd

					strValue = objMultiLinesSetting.CircuitParameter.DialType

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd

					strValue = objMultiLinesSetting.CircuitParameter.NumberOfReceive

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd

					strValue = objMultiLinesSetting.CircuitParameter.TimeOfReceive

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd

					strValue = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable.ToLower()

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2

					strValue = objMultiLinesSetting.MultiLinesFaxID

				Case CConst.TypeAdminSetting.ctlRingPattern2nd

					strValue = objMultiLinesSetting.CircuitParameter.RingPattern

			End Select

			objMultiLinesSetting = Nothing

			Return strValue

		End Function
#End Region

#Region "VisibleTargetPanel"
		''' <summary>
		''' 各種コントロールを表示する
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="enmType"></param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)
			Dim objWork As MfpMultiLineSetting2

			objWork = GetControlType(objControl)
			' Only ever sets Visible to True; nothing here hides a control, and an unlisted item
			' type leaves the panel unchanged.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting
					objWork.ctlLine2Setting.Visible = True

				Case CConst.TypeAdminSetting.ctlFaxIdName2
					objWork.ctlFaxIdName2.Visible = True

				Case CConst.TypeAdminSetting.ctlDialType2nd
					objWork.ctlDialType2nd.Visible = True

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd
					objWork.ctlNumberOfReceive2nd.Visible = True

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd
					objWork.ctlTimeOfReceive2nd.Visible = True

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd
					objWork.ctlSoundEnable2nd.Visible = True

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2
					objWork.ctlFaxIDMulti2.Visible = True

				Case CConst.TypeAdminSetting.ctlRingPattern2nd
					objWork.ctlRingPattern2nd.Visible = True

			End Select
			objWork = Nothing

		End Sub
#End Region

#Region "GUIToObject"
		''' <summary>
		'''  コントロール(GUI)の値を取得し、オブジェクトへ書き込む。
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="objDeviceAdminSetting"></param>
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As Control, _
									  ByRef objDeviceAdminSetting As DataObjectV613.Device.CDeviceAdminSetting)

			' All writing is delegated to the panel's own GUIToObject, which receives the caller's
			' settings object.
			GetControlType(objControl).GUIToObject(objDeviceAdminSetting)

		End Sub
#End Region

#Region "InitControl"
		''' <summary>
		'''  コントロールの初期設定を行う。
		''' </summary>
		''' <param name="objControl"></param>
		''' <param name="objParameterInfo"></param>
		''' <param name="objDevice"></param>
		''' <remarks></remarks>
		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo, ByVal objDevice As CDevice)

			Dim objDeviceType As MfpMultiLineSetting2

			' Each child control gets its define item, an item list or input type, the shared
			' ToolTip1 and the parameter info; the FAX-ID name control gets no define item and
			' builds its list from the device's current sender entries.
			objDeviceType = GetControlType(objControl)
			' 回線2設定

			' 2007/03/08 Line2Settingのデフォルト値取得方法変更 START
			objDeviceType.ctlLine2Setting.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlLine2Setting), _
													  CAdmin.GetLine2SettingItemList, _
													  objDeviceType.ToolTip1, _
													  objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			' 2007/03/08 Line2Settingのデフォルト値取得方法変更 END
			' FAX-ID(名称)
			objDeviceType.ctlFaxIdName2.InitControl(Nothing, _
													CAdmin.GetFaxIdNameItemList(objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList), _
													objDeviceType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			' ダイヤルタイプ(2nd)
			objDeviceType.ctlDialType2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlDialType2nd), _
													 CAdmin.GetDialType2ndItemList(objDevice), _
													 objDeviceType.ToolTip1, _
													 objParameterInfo, CConst.DoDispValueOnSpread.Yes)
			' 待機中の受信数(2nd)
			objDeviceType.ctlNumberOfReceive2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlNumberOfReceive2nd, _
																		  objDevice), _
															ControlType.Numeric, _
															objDeviceType.ToolTip1, objParameterInfo, _
															CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

			' 受信の待ち時間(2nd)
			Dim objDefineInfo As CDefineItem = GetDefineItem(CConst.TypeAdminSetting.ctlTimeOfReceive2nd, objDevice)
			' The receive wait time range depends on the fax market area and overwrites Min and
			' Max on the define item before the control is set up: Taiwan 3 to 14, EEC 4 to 29,
			' China_R08 0 to 8, any other area 0 to 45. For example, an EEC device accepts 4 but
			' not 30. GetDefineItem ignores objDevice for this item, so only this block adapts the
			' range.
			Select Case objDevice.WhatIsMyFaxMarketArea()
				Case Device.Common.CEnumDefine.FaxMarketAreaType.Taiwan  '台湾
					objDefineInfo.Min = "3"
					objDefineInfo.Max = "14"
				Case Device.Common.CEnumDefine.FaxMarketAreaType.Eec  'EEC
					objDefineInfo.Min = "4"
					objDefineInfo.Max = "29"
				Case Device.Common.CEnumDefine.FaxMarketAreaType.China_R08  '中国
					objDefineInfo.Min = "0"
					objDefineInfo.Max = "8"
				Case Else
					objDefineInfo.Min = "0"
					objDefineInfo.Max = "45"
			End Select
			' Receives the define item adjusted above, so the numeric control's limits follow the
			' market area.
			objDeviceType.ctlTimeOfReceive2nd.InitControl(objDefineInfo, _
														  ControlType.Numeric, _
														  objDeviceType.ToolTip1, objParameterInfo, _
														  CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)
			' 回線モニタ音
			objDeviceType.ctlSoundEnable2nd.InitControl(objParameterInfo.MsgFuncSetting, objParameterInfo.MsgFuncNoSetting, objDeviceType.ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			' Faxマルチ運用時のFax番号
			objDeviceType.ctlFaxIDMulti2.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlFaxIDMulti2), _
													 ControlType.Tel, objDeviceType.ToolTip1, _
													 objParameterInfo, CConst.IsReadOnly.No, CConst.DoDispValueOnSpread.Yes)

			' 呼出音パターン検出(2nd)
			objDeviceType.ctlRingPattern2nd.InitControl(GetDefineItem(CConst.TypeAdminSetting.ctlRingPattern2nd), _
														CAdmin.GetRingPatternItemList, objDeviceType.ToolTip1, _
														objParameterInfo, CConst.DoDispValueOnSpread.Yes)

			objDeviceType = Nothing

		End Sub
#End Region

#Region "GetDefineItem"
		''' <summary>
		'''  コントロールのパラメータ設定を行う。
		''' </summary>
		''' <param name="enmType">パラメータのタイプ</param>
		''' <param name="objDevice">デバイス情報</param>
		''' <returns>コントロールのパラメータ</returns>
		''' <remarks></remarks>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
											  Optional ByVal objDevice As CDevice = Nothing) As CDefineItem
			Dim objMultiLinesSetting As Define.Objects.DevicePermanentSetting.Parameter.Fax.CMultiLinesSetting
			Dim objDefineItem As CDefineItem

			' The returned CDefineItem is taken straight from this settings object, so any later
			' change a caller makes to it, such as InitControl's Min and Max, is made on that same
			' item.
			objMultiLinesSetting = Define.Validater.DefDevicePermanentSetting_Fax.MultiLinesSetting
			' There is no case for the FAX-ID name, so that item, like any other unlisted type,
			' returns Nothing; InitControl passes Nothing for it in any case.
			Select Case enmType

				Case CConst.TypeAdminSetting.ctlLine2Setting

					objDefineItem = objMultiLinesSetting.LineSetting.Line2Setting

				Case CConst.TypeAdminSetting.ctlDialType2nd

					objDefineItem = objMultiLinesSetting.CircuitParameter.DialType

				Case CConst.TypeAdminSetting.ctlNumberOfReceive2nd

					' objDevice is optional and read only in this branch; every other item type
					' ignores it.
					If Not objDevice Is Nothing Then
						Select Case objDevice.WhatIsMyFaxMarketArea()
							Case Device.Common.CEnumDefine.FaxMarketAreaType.China   '中国
								' The China and China_R09 areas get a maximum of 2 and 3 for the
								' receive count, every other area 15. A call made without a
								' device keeps the maximum the define table already holds.
								objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_2

							Case Device.Common.CEnumDefine.FaxMarketAreaType.China_R09   '中国
								objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_3

							Case Else
								objMultiLinesSetting.CircuitParameter.NumberOfReceive.Max = DEF_NUMBEROFRECIVE_15

						End Select
					End If

					objDefineItem = objMultiLinesSetting.CircuitParameter.NumberOfReceive

				Case CConst.TypeAdminSetting.ctlTimeOfReceive2nd

					objDefineItem = objMultiLinesSetting.CircuitParameter.TimeOfReceive

				Case CConst.TypeAdminSetting.ctlSoundEnable2nd

					objDefineItem = objMultiLinesSetting.CircuitParameter.CircuitMonitorSound.Enable

				Case CConst.TypeAdminSetting.ctlFaxIDMulti2

					objDefineItem = objMultiLinesSetting.MultiLinesFaxID

				Case CConst.TypeAdminSetting.ctlRingPattern2nd

					objDefineItem = objMultiLinesSetting.CircuitParameter.RingPattern

				Case Else
					objMultiLinesSetting = Nothing

					Return Nothing
			End Select

			Return objDefineItem

		End Function
#End Region

#Region "IsFax2SenderEnable"
		''' <summary>
		'''  該当番号が使用可能か取得する。
		''' </summary>
		''' <param name="objDeviceAdminSetting">デバイス情報</param>
		''' <remarks></remarks>
		''' <returns></returns>
		Private Function IsFax2SenderEnable(ByVal objDeviceAdminSetting As CDeviceAdminSetting) As Boolean
			' Returns True only when all four conditions hold: the device supports a fourth fax
			' line, sender info apportion is enabled, Line4Setting is anything but "ReceiveOnly",
			' and at least one sender entry has IsEntry set. For example, a four-line device with
			' apportion on and Line4Setting not "ReceiveOnly" but no entered senders returns
			' False.
			Dim ret As Boolean
			Dim flgExist As Boolean
			Dim objFaxSenderInfo As CFaxSenderInfo

			' Scans every entry without stopping early; flgExist starts False and can only turn
			' True, so a single entry with IsEntry set is enough.
			For Each objFaxSenderInfo In objDeviceAdminSetting.PermanentSetting.Fax.FaxSender.FaxSenderInfoList
				If objFaxSenderInfo.IsEntry = True Then
					flgExist = True
				End If
			Next

			' AndAlso short-circuits, so Line4Setting is read only when fourth-line support and
			' apportion are both true.
			If (objDeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax4th AndAlso _
				objDeviceAdminSetting.PermanentSetting.Fax.EnableSenderInfoApportion _
			AndAlso objDeviceAdminSetting.PermanentSetting.Fax.MultiLinesSetting.LineSetting.Line4Setting <> "ReceiveOnly") Then
				'(OK)外線4つ、(OK)Line2設定あり、(NG)ないならばEnable対象 判定を「使用する」にする
				If (flgExist) Then
					ret = True
				Else
					ret = False
				End If
			Else
				'(NG)外線4つ、(OK)Line2設定あり、(OK)ないならばEnable対象 判定を「使用できない」にする
				ret = False
			End If
			Return ret
		End Function
#End Region

	End Class
End Namespace
