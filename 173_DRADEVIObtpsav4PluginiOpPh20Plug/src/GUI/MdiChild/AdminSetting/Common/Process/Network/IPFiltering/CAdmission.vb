' Static helpers that let generic admin-setting code work with the IP-filtering admission screen's
' six fields: one enable switch and five address-range inputs. Each public member selects a field
' by a CConst.TypeAdminSetting value. Most members cast the passed Control to MfpAdmissionSetting
' through GetControlType and then dispatch on the enum to the matching child control, to read it,
' return it, show it or initialize it. GetDefaultData instead reads the device's original
' settings, pairing range N with admission item index "N". InitControl draws each range input's
' start and end definitions from GetDefineItem, and GUIToObject hands the whole screen to the
' control's own write-back.
Namespace GUI.MdiChild.AdminSetting.Common.Process.Network.IPFiltering
	''' <summary>
	''' クラス[CAdmission]の処理群
	''' </summary>
	''' <remarks></remarks>
	Public Class CAdmission

		''' <summary>
		''' 各画面のキャスト処理
		''' </summary>
		Private Shared Function GetControlType(ByVal objControl As Control) As AdminSetting.Network.IPFiltering.MfpAdmissionSetting
			' CType throws InvalidCastException when objControl is not an MfpAdmissionSetting or a
			' derived type, and a Nothing argument comes back as Nothing, so the With blocks in
			' the callers fail on their first member access.
			Return CType(objControl, AdminSetting.Network.IPFiltering.MfpAdmissionSetting)
		End Function

		''' <summary>
		''' データの設定値を取得する
		''' </summary>
		''' <param name="objControl">画面コントロール</param>
		''' <param name="enmType">設定項目</param>
		''' <remarks></remarks>
		Public Shared Function GetDisplayData(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			' Any enum value outside the six admission items matches no Case, because the Select
			' has no Case Else, so the empty string is returned.
			Dim strResult As String = ""

			With Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

				'設定項目別処理
				Select Case enmType
					' GetValue returns the control's setting value, while GetDisplayValue below
					' calls GetText on the same controls to get the shown text.
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : strResult = .ctlIPFilteringAdmissionEnable.GetValue()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1 : strResult = .ctlIPFilteringAdmissionRange1.GetValue()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2 : strResult = .ctlIPFilteringAdmissionRange2.GetValue()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3 : strResult = .ctlIPFilteringAdmissionRange3.GetValue()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4 : strResult = .ctlIPFilteringAdmissionRange4.GetValue()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5 : strResult = .ctlIPFilteringAdmissionRange5.GetValue()
				End Select

			End With

			Return strResult
		End Function

		''' <summary>
		''' データの表示値を取得する
		''' </summary>
		''' <param name="objControl">画面コントロール</param>
		''' <param name="enmType">設定項目</param>
		''' <remarks></remarks>
		Public Shared Function GetDisplayValue(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As String
			' Like GetDisplayData, this falls back to the empty string for an enum value that
			' belongs to another screen.
			Dim strResult As String = ""

			With Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

				'設定項目別処理
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : strResult = .ctlIPFilteringAdmissionEnable.GetText()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1 : strResult = .ctlIPFilteringAdmissionRange1.GetText()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2 : strResult = .ctlIPFilteringAdmissionRange2.GetText()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3 : strResult = .ctlIPFilteringAdmissionRange3.GetText()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4 : strResult = .ctlIPFilteringAdmissionRange4.GetText()
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5 : strResult = .ctlIPFilteringAdmissionRange5.GetText()
				End Select

			End With

			Return strResult
		End Function

		''' <summary>
		''' コントロールを返却する
		''' </summary>
		''' <param name="objControl">画面コントロール</param>
		''' <param name="enmType">設定項目</param>
		''' <remarks></remarks>
		Public Shared Function GetControl(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting) As Control

			' For a matching item the function returns the child control directly from inside the
			' With block.
			With Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

				'設定項目別処理
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : Return .ctlIPFilteringAdmissionEnable
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1 : Return .ctlIPFilteringAdmissionRange1
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2 : Return .ctlIPFilteringAdmissionRange2
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3 : Return .ctlIPFilteringAdmissionRange3
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4 : Return .ctlIPFilteringAdmissionRange4
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5 : Return .ctlIPFilteringAdmissionRange5
				End Select

			End With

			' Nothing is returned when no Case matches, so callers must check the result before
			' using it.
			Return Nothing

		End Function

		''' <summary>
		''' デフォルト値を設定する
		''' </summary>
		''' <param name="objOriginalDeviceAdminSetting">デバイスから取得したオリジナル設定情報</param>
		''' <param name="enmType">設定項目 [flgInitialValue=True時にBind変数として利用]</param>
		''' <param name="objControl">画面コントロール</param>
		''' <remarks></remarks>
		Public Shared Function GetDefaultData(ByVal objOriginalDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting, _
		ByVal enmType As CConst.TypeAdminSetting, _
		ByVal objControl As Control) As String

			Dim strResult As String = ""

			' The cast runs before the Select, so a control of the wrong type throws even for the
			' enable item, which never uses objAdmissionControl.
			Dim objAdmissionControl As AdminSetting.Network.IPFiltering.MfpAdmissionSetting = Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

			' objOriginalDeviceAdminSetting must be non-null, with
			' NetworkSetting.IPFiltering.Admission reachable. Otherwise this With throws before
			' any item is read.
			With objOriginalDeviceAdminSetting.NetworkSetting.IPFiltering.Admission

				'設定項目別処理
				Select Case enmType
					' The enable default is the device's IsEnable flag turned into text with
					' ToString. No screen control is involved.
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : strResult = .IsEnable.ToString()
					' Range N looks up admission item "N" by a string index twice, once for
					' StartAddress and once for EndAddress. It then lets that range's own control
					' join the pair with CreateValueList. For example,
					' ctlIPFilteringAdmissionRange3 reads item "3" and passes both addresses to
					' ctlIPFilteringAdmissionRange3.CreateValueList.
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1 : strResult = objAdmissionControl.ctlIPFilteringAdmissionRange1.CreateValueList(.GetItemByIndex("1").StartAddress, .GetItemByIndex("1").EndAddress)
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2 : strResult = objAdmissionControl.ctlIPFilteringAdmissionRange2.CreateValueList(.GetItemByIndex("2").StartAddress, .GetItemByIndex("2").EndAddress)
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3 : strResult = objAdmissionControl.ctlIPFilteringAdmissionRange3.CreateValueList(.GetItemByIndex("3").StartAddress, .GetItemByIndex("3").EndAddress)
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4 : strResult = objAdmissionControl.ctlIPFilteringAdmissionRange4.CreateValueList(.GetItemByIndex("4").StartAddress, .GetItemByIndex("4").EndAddress)
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5 : strResult = objAdmissionControl.ctlIPFilteringAdmissionRange5.CreateValueList(.GetItemByIndex("5").StartAddress, .GetItemByIndex("5").EndAddress)
				End Select

			End With

			Return strResult

		End Function

		''' <summary>
		''' 一致したコントロールを表示する
		''' </summary>
		''' <param name="objControl">画面コントロール</param>
		''' <param name="enmType">設定項目</param>
		''' <remarks></remarks>
		Public Shared Sub VisibleTargetPanel(ByVal objControl As Control, ByVal enmType As CConst.TypeAdminSetting)

			' Only the matching control is set visible. Nothing here hides the others, so a caller
			' that wants a single field shown must hide the rest itself.
			With Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

				'設定項目別処理
				Select Case enmType
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : .ctlIPFilteringAdmissionEnable.Visible = True
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1 : .ctlIPFilteringAdmissionRange1.Visible = True
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2 : .ctlIPFilteringAdmissionRange2.Visible = True
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3 : .ctlIPFilteringAdmissionRange3.Visible = True
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4 : .ctlIPFilteringAdmissionRange4.Visible = True
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5 : .ctlIPFilteringAdmissionRange5.Visible = True
				End Select

			End With
		End Sub

		''' <summary>
		''' GUI→DataObjectへの設定反映
		''' </summary>
		''' <param name="objControl">GUI側の親コントロール</param>
		''' <param name="objDeviceAdminSetting">変換反映先のDataObjectV34</param>	
		''' <remarks></remarks>
		Public Shared Sub GUIToObject(ByVal objControl As Control, ByRef objDeviceAdminSetting As DataObjectV34.Device.CDeviceAdminSetting)
			' The update is delegated entirely to the screen control's GUIToObject, and the ByRef
			' target is forwarded to it unchanged.
			Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl).GUIToObject(objDeviceAdminSetting)
		End Sub

		''' <summary>
		''' controlの初期化
		''' </summary>
		''' <param name="objControl">画面コントロール</param>
		''' <param name="objParameterInfo">パラメータ情報</param>
		''' <remarks></remarks>
		Public Shared Sub InitControl(ByVal objControl As Control, ByVal objParameterInfo As CParameterInfo)

			With Common.Process.Network.IPFiltering.CAdmission.GetControlType(objControl)

				' The enable switch takes its on and off labels from objParameterInfo rather than
				' from a definition item. It shares the screen's ToolTip1 with the five range
				' inputs.
				.ctlIPFilteringAdmissionEnable.InitControl(
				objParameterInfo.OnMessage,
				objParameterInfo.OffMessage, .ToolTip1, objParameterInfo, CConst.DoDispValueOnSpread.Yes)

				' Each range input gets two definition items, the start-address one (True) and the
				' end-address one (False). It is typed as an IpAddress input and shows its value
				' on the spread.
				.ctlIPFilteringAdmissionRange1.InitControl(
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1, True),
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1, False),
				 UserComponent.PsaInputText.ControlType.IpAddress,
				 .ToolTip1,
				 objParameterInfo,
				 CConst.DoDispValueOnSpread.Yes)

				' This is the same setup as range 1. Because GetDefineItem returns the same
				' definitions for every range, all five inputs end up with identical limits.
				.ctlIPFilteringAdmissionRange2.InitControl(
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2, True),
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2, False),
				 UserComponent.PsaInputText.ControlType.IpAddress,
				 .ToolTip1,
				 objParameterInfo,
				 CConst.DoDispValueOnSpread.Yes)

				.ctlIPFilteringAdmissionRange3.InitControl(
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3, True),
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3, False),
				 UserComponent.PsaInputText.ControlType.IpAddress,
				 .ToolTip1,
				 objParameterInfo,
				 CConst.DoDispValueOnSpread.Yes)

				.ctlIPFilteringAdmissionRange4.InitControl(
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4, True),
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4, False),
				 UserComponent.PsaInputText.ControlType.IpAddress,
				 .ToolTip1,
				 objParameterInfo,
				 CConst.DoDispValueOnSpread.Yes)

				.ctlIPFilteringAdmissionRange5.InitControl(
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5, True),
				 Common.Process.Network.IPFiltering.CAdmission.GetDefineItem(CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5, False),
				 UserComponent.PsaInputText.ControlType.IpAddress,
				 .ToolTip1,
				 objParameterInfo,
				 CConst.DoDispValueOnSpread.Yes)

			End With
		End Sub

		''' <summary>
		''' 対象のCDefineItemを返却
		''' </summary>
		''' <param name="enmType">設定項目 [flgInitialValue=True時にBind変数として利用]</param>
		''' <param name="blnFrom">CDefineItem有効桁(始値・終値)</param>
		Private Shared Function GetDefineItem(ByVal enmType As CConst.TypeAdminSetting, _
		Optional ByVal blnFrom As Boolean = True) As Define.Objects.Defines.Parameter.CDefineItem

			' The definitions come from the shared
			' Define.Validater.DefDeviceInfoDetail_Filtering.Admission entry, not from any
			' per-range entry.
			With Define.Validater.DefDeviceInfoDetail_Filtering.Admission

				Select Case enmType
					' The enable item ignores blnFrom and always yields the Enable definition.
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionEnable : Return .Enable
					' All five range items fall into one Case. The range number therefore has no
					' effect, and only blnFrom chooses between the start and end address
					' definitions.
					Case CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange1, _
						 CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange2, _
						 CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange3, _
						 CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange4, _
						 CConst.TypeAdminSetting.ctlIPFilteringAdmissionRange5
						' blnFrom is optional and defaults to True, so a call without it returns
						' the start-address definition.
						If blnFrom = True Then
							Return .AddressRangeList.AddressRange.StartAddress
						Else
							Return .AddressRangeList.AddressRange.EndAddress
						End If
				End Select

			End With

			' Enum values from other screens get Nothing, which would then be passed on as-is to
			' whatever InitControl receives it.
			Return Nothing
		End Function

	End Class
End Namespace
