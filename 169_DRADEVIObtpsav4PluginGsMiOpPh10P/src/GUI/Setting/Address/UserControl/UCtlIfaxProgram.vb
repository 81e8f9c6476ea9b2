' A user control that shows and edits an Internet fax destination: its address plus compression,
' paper-size and resolution capabilities. The constructor stores the device info, and InitControl
' must run next so the combo boxes hold their item lists (the paper sizes depend on that device)
' before ObjectToGUI selects values by string. GUIToObject writes the controls back into the same
' two parameter objects. Each setting is a group of boolean flags: ObjectToGUI shows the first set
' flag in priority order, and GUIToObject clears the group and sets the flag matching the
' selection. The checkbox enables or disables the three combo boxes.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Address.Parameter.Abbr
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Utility

Namespace GUI.Setting.Address.UserControl
	Public Class UCtlIfaxProgram

#Region " Const/Member "

		''' <summary>
		''' Set by the constructor and read by InitControl to build the paper-size list, so it is
		''' always assigned before that list is filled.
		''' </summary>
		Dim myDeviceInfo As DataObjectV345.CDevice

#End Region

#Region " Constructor/Destructor "

		Public Sub New(ByVal _DeviceInfo As DataObjectV345.CDevice)

			' この呼び出しは，Windows フォーム デザイナで必要です。
			InitializeComponent()

			myInit(_DeviceInfo)
		End Sub

#End Region

#Region " Methods "

		Private Sub myInit(ByVal _DeviceInfo As DataObjectV345.CDevice)

			myDeviceInfo = _DeviceInfo

		End Sub

		Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV345.Device.Address.Parameter.CIfaxMode, _
								  ByVal objCapability As DataObjectV345.Device.Address.Parameter.CCapability)

			'EnableのTrue回復
			cmbComp.Enabled = True
			' Re-enabling first matters when the control is reused: after a disabled object was
			' shown, a checked one would otherwise leave the combos disabled.
			cmbSize.Enabled = True
			cmbReso.Enabled = True

			'アドレス
			With objIfaxMode
				txtAddress.Text = .ToInfo
			End With
			With objCapability
				chkIfaxSetting.Checked = .IsIfaxCapability

				With .Compression
					' Flags are tested from highest to lowest, so if both IsMmr and IsMh are set,
					' "MMR" is shown; with no flag set the defaults are MH, A4 and 200_200.
					If .IsMmr Then
						cmbComp.SelectedValue = "MMR"
					ElseIf .IsMr Then
						cmbComp.SelectedValue = "MR"
					ElseIf .IsMh Then
						cmbComp.SelectedValue = "MH"
					Else '全てfalseのときデフォルト値セット
						cmbComp.SelectedValue = "MH"
					End If
				End With

				'用紙サイズ
				With .PaperCapability
					If .IsFaxOriginalWidth3 Then
						cmbSize.SelectedValue = "A3"
					ElseIf .IsFaxOriginalWidth2 Then
						cmbSize.SelectedValue = "B4"
					ElseIf .IsFaxOriginalWidth1 Then
						cmbSize.SelectedValue = "A4"
					Else '全てfalseのときデフォルト値セット
						cmbSize.SelectedValue = "A4"
					End If
				End With

				'解像度
				With .ResolutionCapability
					If .IsResol600_600 Then
						cmbReso.SelectedValue = "600_600"
					ElseIf .IsResol400_400 Then
						cmbReso.SelectedValue = "400_400"
					ElseIf .IsResol200_200 Then
						cmbReso.SelectedValue = "200_200"
					ElseIf .IsResol200_100 Then
						cmbReso.SelectedValue = "200_100"
					Else '全てfalseのときデフォルト値セット
						cmbReso.SelectedValue = "200_200"
					End If
				End With
			End With

			'チェックボックスがチェックされていないとき、入力不能にする
			If chkIfaxSetting.Checked = False Then
				' Only the enabled state changes here; the selections made above stay, so checking
				' the box later shows them.
				cmbComp.Enabled = False
				cmbSize.Enabled = False
				cmbReso.Enabled = False
			End If

		End Sub

		Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV345.Device.Address.Parameter.CIfaxMode, _
							  ByRef objCapability As DataObjectV345.Device.Address.Parameter.CCapability)

			With objIfaxMode
				.ToInfo = txtAddress.Text
			End With

			With objCapability
				.IsIfaxCapability = chkIfaxSetting.Checked

				'モード
				With .Compression
					' Clearing the whole group first means only the chosen flag ends up true; e.g.
					' stored MMR and a user choice of MH gives IsMh alone.
					.IsMmr = False
					.IsMr = False
					.IsMh = False
				End With
				If chkIfaxSetting.Checked Then
					' If SelectedValue is Nothing or matches no case, every compression flag stays
					' false, and a later ObjectToGUI shows the MH default.
					Select Case CType(cmbComp.SelectedValue, String)
						Case "MMR"
							.Compression.IsMmr = True
						Case "MR"
							.Compression.IsMr = True
						Case "MH"
							.Compression.IsMh = True
					End Select
				Else
					' With Internet fax off, the combos are ignored and the fixed defaults MH, A4
					' and 200_200 are written.
					.Compression.IsMh = True
				End If


				'用紙サイズ
				With .PaperCapability
					.IsFaxOriginalWidth3 = False
					.IsFaxOriginalWidth2 = False
					.IsFaxOriginalWidth1 = False
				End With
				If chkIfaxSetting.Checked Then
					Select Case CType(cmbSize.SelectedValue, String)
						Case "A3"
							.PaperCapability.IsFaxOriginalWidth3 = True
						Case "B4"
							.PaperCapability.IsFaxOriginalWidth2 = True
						Case "A4"
							.PaperCapability.IsFaxOriginalWidth1 = True
					End Select
				Else
					.PaperCapability.IsFaxOriginalWidth1 = True
				End If

				'解像度
				With .ResolutionCapability
					.IsResol600_600 = False
					.IsResol400_400 = False
					.IsResol300_300 = False
					.IsResol200_200 = False
					.IsResol200_100 = False
				End With
				If chkIfaxSetting.Checked Then
					Dim _select As String = CType(cmbReso.SelectedValue, String)
					Select Case _select
						Case "600_600"
							.ResolutionCapability.IsResol600_600 = True
						Case "400_400"
							.ResolutionCapability.IsResol400_400 = True
						Case "200_200"
							.ResolutionCapability.IsResol200_200 = True
						Case "200_100"
							.ResolutionCapability.IsResol200_100 = True
					End Select
				Else
					.ResolutionCapability.IsResol200_200 = True
				End If

			End With

		End Sub

		''' <summary>
		''' Only the address text box uses objDefine; the combo boxes get Nothing and take their
		''' items from CProgramKey below.
		''' </summary>
		Public Sub InitControl(ByVal objDefine As CIfaxMode, _
							  ByRef objLabelNecessary As Label, _
							  ByRef objToolTip As ToolTip)

			'テキストボックスコントロール
			txtAddress.InitControl(objDefine.ToInfo, 1, lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

			'チェックボックスコントロール
			CCheckBox.InitControl(chkIfaxSetting, objToolTip)

			'コンボボックスコントロール
			CComboBox.InitControl(Nothing, cmbComp, lblComp_Acs, objToolTip)
			CComboBox.InitControl(Nothing, cmbSize, lblSize_Acs, objToolTip)
			CComboBox.InitControl(Nothing, cmbReso, lblReso_Acs, objToolTip)

			'リスト内容セット
			'※ここで必ず全コンボ設定！！
			CFormUtility.SetComboBoxItem(Me.cmbComp, CProgramKey.GetCompressionItemList)
			' The item values must carry the same strings that ObjectToGUI assigns to
			' SelectedValue, or the selection there finds no item.
			CFormUtility.SetComboBoxItem(Me.cmbSize, CProgramKey.GetPaperSizeItemList(myDeviceInfo))
			CFormUtility.SetComboBoxItem(Me.cmbReso, CProgramKey.GetResolutionItemList)

		End Sub

#End Region

#Region "Event"

		''' <summary>
		''' Applies the same enable rule as ObjectToGUI; disabling keeps the selections, and
		''' GUIToObject then writes the defaults.
		''' </summary>
		Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfaxSetting.CheckedChanged
			If chkIfaxSetting.Checked = True Then
				cmbComp.Enabled = True
				cmbSize.Enabled = True
				cmbReso.Enabled = True
			Else
				cmbComp.Enabled = False
				cmbSize.Enabled = False
				cmbReso.Enabled = False
			End If
		End Sub

#End Region

	End Class
End Namespace
