' Computes one edit flag per administrator-settings node of the function tree, recording whether
' that node counts as changed. UpdateAdminNode walks FunctionValueArray, reading myAbstractMfpView
' and writing enmEditFlag at the same index, and picks a rule from the node's type. A node whose
' view object exists takes the flag returned by that view's ReviewSubItem. Otherwise
' myAdminErrorList.GetEditFlag supplies the flag, and only when that flag is eNothing is the
' matching part of objDevice.DeviceData compared with the same part of objDevice.DeviceDataB02.
' Container nodes such as the security, network and panel roots only let their view review its
' sub-items, and they always report eNothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Fax
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.PowerManage
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.IPFiltering
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.LDAP
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild.AdminSetting.Network.Proxy


Namespace GUI
	Partial Public Class CParameterInfo
		''' <summary>
		''' 【内容】管理設定の編集フラグを更新する
		''' </summary>
		''' <param name="enmEditFlag">[OUT]ノードの数分の更新有無情報を格納している配列（更新がある場合にCommon.CEnumDefine.EEditFlag.eChangedが設定される）</param>
		''' <param name="objDevice">[IN]編集対象の申請の機器情報</param>
		Private Sub UpdateAdminNode(ByVal enmEditFlag() As EEditFlag _
			, ByVal objDevice As CDevice _
		)
			' Holds the node type read for the current index. Every GetEditFlag call below uses
			' this value as its key, whatever the kind of node.
			Dim eBoxSetting As CIT5Ph42PluginTypes.FunctionTreeNodeType

			''Admin設定部
			For i As Integer = 0 To UBound(FunctionValueArray)
				' Each node starts as eNoSet, and a node type that matches no Case below keeps
				' that value, which keeps it distinct from a reviewed node reporting eNothing.
				' FunctionValueArray, myAbstractMfpView and enmEditFlag share one index, so the
				' other two arrays need at least UBound(FunctionValueArray)+1 elements or this
				' loop throws IndexOutOfRangeException. An array is a reference type, so these
				' writes reach the caller's array even though the parameter is ByVal.
				enmEditFlag(i) = EEditFlag.eNoSet
				' The node type at this index selects the Case that computes the flag.
				eBoxSetting = FunctionValueArray(i)

				' Nearly every Case follows one order: a live view decides the flag; with no view,
				' the error list decides; and the device-data comparison runs only when the error
				' list answers eNothing, so a flag the error list reports is never overwritten.
				' Each view is cast to one concrete class, and a view of another class at that
				' index would make CType throw InvalidCastException.
				Select Case eBoxSetting
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminRootType
						' The admin root has no device-data comparison, so its flag comes only
						' from the view's review or from the error list.
						If myAbstractMfpView(i) IsNot Nothing Then
							' ReviewSubItem is read here without parentheses, which in Visual
							' Basic is the same call as ReviewSubItem().
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAdminSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
						End If

					' Online support compares only the GeneralContact of the general device
					' information.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminOnLineSupportType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpOnlineSupportSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							' The comparison is skipped whenever the error list already returned a
							' flag other than eNothing, so that stored flag is what the caller
							' receives.
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''オンラインサポート
								If Not objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.GeneralContact) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The scanner node compares seven scan members between DeviceData and
					' DeviceDataB02.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminScanType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpScannerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							' All seven comparisons run with no early exit, and each difference
							' sets the same eChanged. For example, if only CompressJpeg differs,
							' the flag ends as eChanged. If all seven are equal, the eNothing from
							' the error list stays.
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'スキャナー
								'実機構造体
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan

									' PanelLockTimeOut is reached through
									' ScanFunction.RealTwainDefault, the one scanner value
									' compared below the Scan object's direct members.
									If Not .ScanFunction.RealTwainDefault.PanelLockTimeOut.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If

									If Not .CompressMono.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressMono) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
									If Not .CompressJpeg.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompressJpeg) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
									If Not .CompactPdfQuality.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPdfQuality) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
									If Not .CompactPDFOperationSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.CompactPDFOperationSetting) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
									If Not .ADFSkewSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ADFSkewSetting) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If

									' Only the IsEnable member of ScanToUsb is compared; no other
									' ScanToUsb member affects this node.
									If Not .ScanToUsb.IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.ScanToUsb.IsEnable) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
								End With
							End If
						End If
					' Box settings compare three members of PermanentSetting.Box.UsbList:
					' ScanToUsb, UsbPrint and UsbToBox.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminBoxSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpBoxSetting).ReviewSubItem
						Else
							' The three USB comparisons run only when the error list reports
							' eNothing. A difference sets eChanged, and equal values leave
							' eNothing.
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
							'Box設定
							'実機構造体
							With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box.UsbList

								' Like the scanner checks, these three comparisons do not stop
								' early, and any one difference yields eChanged.
								If Not .ScanToUsb.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.ScanToUsb) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If

								If Not .UsbPrint.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbPrint) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If

								If Not .UsbToBox.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box.UsbList.UsbToBox) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If

							End With
							End If
						End If
					' The fax root compares four fax parts in a fixed order: FaxID.ID, FaxSender,
					' Information and CircuitParameter.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFaxRootType

						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpFaxSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							' Each check below leaves by Exit Select at the first difference. That
							' ends only this Select, so the For loop continues with the next node
							' index.
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'FAX関連
								'実機構造体
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax

									' FaxID
									If Not .FaxID.ID.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxID.ID) Then
										' For example, with equal FaxID but different FaxSender,
										' the flag becomes eChanged at the second check, and
										' Information and CircuitParameter are never compared for
										' this node.
										enmEditFlag(i) = EEditFlag.eChanged
										' Leaving here skips the remaining comparisons, which
										' could only set the same eChanged again.
										Exit Select
									End If

									'送信者情報
									If Not .FaxSender.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender) Then
										enmEditFlag(i) = EEditFlag.eChanged
										Exit Select
									End If

									'付随情報
									If Not .Information.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Information) Then
										enmEditFlag(i) = EEditFlag.eChanged
										Exit Select
									End If

									'回線
									If Not .CircuitParameter.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.CircuitParameter) Then
										enmEditFlag(i) = EEditFlag.eChanged
										Exit Select
									End If
								End With
							End If
						End If
					' The second fax line compares only FaxSender.Default2, and only while
					' IsFax2SenderEnable reports that line's sender as enabled.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine2Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpMultiLineSetting2).ReviewSubItem
						Else
							' The flag is reset to eNothing first, so a disabled line reports
							' eNothing without consulting the error list at all.
							enmEditFlag(i) = EEditFlag.eNothing
							' Only an enabled line asks the error list and then compares data, so
							' an error-list flag for a disabled line never reaches the caller.
							If IsFax2SenderEnable(objDevice) Then
								enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
								If enmEditFlag(i) = EEditFlag.eNothing Then
									'FAX関連
									If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default2) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
								End If
							End If
						End If
					' The third fax line uses the same rule as the second, gated by
					' IsFax3SenderEnable and comparing FaxSender.Default3.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine3Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpMultiLineSetting3).ReviewSubItem
						Else
							' The reset gives a disabled third line eNothing without consulting
							' the error list.
							enmEditFlag(i) = EEditFlag.eNothing
							If IsFax3SenderEnable(objDevice) Then
								enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
								If enmEditFlag(i) = EEditFlag.eNothing Then
									'FAX関連
									If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default3) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
								End If
							End If
						End If
					' The fourth fax line repeats the rule once more, gated by IsFax4SenderEnable
					' and comparing FaxSender.Default4.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFaxMultiLine4Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpMultiLineSetting4).ReviewSubItem
						Else
							' The reset gives a disabled fourth line eNothing without consulting
							' the error list.
							enmEditFlag(i) = EEditFlag.eNothing
							If IsFax4SenderEnable(objDevice) Then
								enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
								If enmEditFlag(i) = EEditFlag.eNothing Then
									'FAX関連
									If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.FaxSender.Default4) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If
								End If
							End If
						End If
					' The security root calls ReviewSubItem only for its effect on the view and
					' discards any result.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSecurityRootType
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpSecurityInfo).ReviewSubItem()
						' The flag is eNothing whether or not a view exists, and the error list is
						' never asked for this node.
						enmEditFlag(i) = EEditFlag.eNothing
					' The power-management root follows the same rule as the security root: the
					' view reviews its sub-items and the flag is always eNothing.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminPowerManageRootType
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpPawerManageInfo).ReviewSubItem()
						enmEditFlag(i) = EEditFlag.eNothing

					' Sleep setting compares the whole PermanentSetting.Power object, so any
					' difference inside it marks this node.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSleepSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSleepSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''スリープ設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' Weekly timer compares the whole PermanentSetting.WeeklyTimer object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWeeklySettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpWeeklyTimerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''週間タイマー設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' Operating-day setting compares the whole PermanentSetting.WorkingDaySetting
					' object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminOperatingDaySettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpRunSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''運用日設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The network root only lets its view review sub-items and always reports
					' eNothing, so changes appear on its child nodes instead.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminNetworkRootType
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpNetworkInfo).ReviewSubItem()
						enmEditFlag(i) = EEditFlag.eNothing


					' DNS compares TcpipGeneral.Dns under the network setting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminDnsType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpDnsSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''DNS設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' Raw compares the whole NetworkSetting.RawPort object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminRawType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpRawSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Raw設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.RawPort.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.RawPort) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The IP filter main node checks three switches in an ElseIf chain:
					' IsIPAddressFilteringEnable, then IsPacketFilteringEnable, then
					' PacketFiltering.IsDefaultPolicyEnable.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpFilterMainRootType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIPFilteringMain).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''IPフィルター設定（メイン）
								'実機構造体
								With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering

									' The chain stops at the first difference. For example, if the
									' first switch is equal and the second differs, the result is
									' eChanged and the default-policy switch is not read.
									If Not .IsIPAddressFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsIPAddressFilteringEnable) Then
										enmEditFlag(i) = EEditFlag.eChanged
									ElseIf Not .IsPacketFilteringEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable) Then
										enmEditFlag(i) = EEditFlag.eChanged
									ElseIf Not .PacketFiltering.IsDefaultPolicyEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.IsDefaultPolicyEnable) Then
										enmEditFlag(i) = EEditFlag.eChanged
									Else
										' With all three switches equal, eNothing is written
										' explicitly. It matches the value the error list already
										' gave, since this branch runs only after that flag was
										' eNothing.
										enmEditFlag(i) = EEditFlag.eNothing
									End If
								End With

							End If
						End If
					' Packet filtering compares only PacketFiltering.AddressRangeList. The
					' default-policy switch is covered by the IP filter main node.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminPacketFilteringSetting
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpPacketFilteringSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'パケットフィルター設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.PacketFiltering.AddressRangeList) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The IP filter root only lets its view review sub-items and always reports
					' eNothing.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpFilterRootType
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpIPFilteringInfo).ReviewSubItem()
						enmEditFlag(i) = EEditFlag.eNothing
					' The IPv4 admission node compares the whole IPFiltering.Admission object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpFilterAdmissionType   '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAdmissionSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Admission) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The IPv4 rejection node compares the whole IPFiltering.Rejection object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpFilterRejectionType  '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpRejectionSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.Rejection) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The IPv6 filter root behaves like the IPv4 filter root: the view reviews
					' sub-items and the flag is always eNothing.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRootType
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpIPv6FilteringInfo).ReviewSubItem()
						enmEditFlag(i) = EEditFlag.eNothing
						'IPv6設定
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpv6FilterAdmissionType   '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIPv6AdmissionSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Admission) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The IPv6 rejection node compares IPFiltering.IPv6Rejection, a member
					' separate from the IPv4 Rejection.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpv6FilterRejectionType  '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIPv6RejectionSetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.IPFiltering.IPv6Rejection) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' IPP compares the whole NetworkSetting.Ipp object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIppType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIppSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'IPP設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ipp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ipp) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The FTP node compares NetworkSetting.FtpClient.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFtpType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpFtpSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'FTP設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.FtpClient.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' SNMP compares the whole NetworkSetting.Snmp object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSnmpType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSnmpSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''SNMP設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Snmp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Snmp) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The SMB node compares NetworkSetting.WindowsNetwork.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSmbType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSmbSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''SMB設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' Bonjour compares the whole NetworkSetting.Bonjour object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminBonjourType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpBonjourSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Bonjour設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Bonjour.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The LDAP node compares DefaultServer and then IsEnable. The individual
					' server entries are compared by the five server nodes below, not here.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpLdapSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''LDAP設定
								'実機構造体
								With objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap

									' The ElseIf makes the IsEnable comparison run only when
									' DefaultServer is equal; either difference gives eChanged.
									If Not .DefaultServer.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.DefaultServer) Then
										enmEditFlag(i) = EEditFlag.eChanged
									ElseIf Not .IsEnable.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.IsEnable) Then
										enmEditFlag(i) = EEditFlag.eChanged
									End If

								End With
							End If
						End If

					' The LDAP server nodes 1 to 5 map to ServerList indexes 0 to 4, and all of
					' them use the MfpServerSetting view class. Both ServerList copies must hold
					' the index being compared.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapServer1Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(0)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Server 2 compares ServerList(1) in both copies.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapServer2Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(1)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' Server 3 compares ServerList(2) in both copies.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapServer3Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(2)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Server 4 compares ServerList(3) in both copies.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapServer4Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(3)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Server 5 compares ServerList(4), the last of the five indexes used.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminLdapServer5Type
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ldap.ServerList(4)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The E-mail sending node compares NetworkSetting.MailSend.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminEMailSmtpType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpEmailSmtpSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''E-mail設定（送信）
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailSend.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The E-mail receiving node compares NetworkSetting.MailReceive.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminEMailPopType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpEmailPopSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''E-mail設定（受信）
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' TCP socket compares the whole NetworkSetting.TcpSocket object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminTcpSocketType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpTcpSocketSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'TCP SOCKET設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpSocket.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
					' The time-correction node compares NetworkSetting.Ntp.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminTimeCompensationType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpTimeCompensationSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''時刻補正
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Ntp.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The group reference node compares only
					' ReferLicenceSetting.ReferLicenceGroupList under the permanent setting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminReferenceGroupSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpReferGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''グループ参照権限設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList) Then

									enmEditFlag(i) = EEditFlag.eChanged

								End If
							End If
						End If

					' S/MIME compares the whole NetworkSetting.Smime object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSmimeSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSmimeSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''SMIME設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Smime.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Smime) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' For the IPv6 address node, the view's ReviewSubItem still runs when a view
					' exists, but its result is replaced on the next line.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpV6AddressSettingType
						''IPv6アドレス
						If myAbstractMfpView(i) IsNot Nothing Then enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIpV6AddressInfo).ReviewSubItem()
						' This assignment is unconditional, so this node's flag is always
						' eNothing, whatever ReviewSubItem returned, and the error list is never
						' asked.
						enmEditFlag(i) = EEditFlag.eNothing

					' This node has no device-data comparison, so an eNothing from the error list
					' stays eNothing.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminEmailSmtpSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpMailReseiveSmtpSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
						End If


					' IPsec compares TcpipGeneral.Ipsec under the network setting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminIpSecSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpIpSecSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''IPSEC設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The WebDAV server node compares Http.WebDavServerSetting, which is separate
					' from the NetworkSetting.WebDav member used by the next node.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWebDavServerSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpWebDavServerSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''WebDavサーバー設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Http.WebDavServerSetting) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The WebDAV node compares NetworkSetting.WebDav.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWebDavSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpWebDavSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''WebDav設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebDav.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The web service node compares WebService.WebService, one member of the
					' WebService group whose siblings belong to the nodes that follow.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminWebServiceSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpWebServiceSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''WebService設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.WebService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The print service node compares WebService.PrintService.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminPrintServiceSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpPrintServiceSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''PrintService設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.PrintService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The scan service node compares WebService.ScanService.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminScanServiceSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpScanServiceSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''ScanService設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.ScanService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The distributed scan node compares WebService.DistributedScanSetting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminDistributedScanSettingType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpDistributedScanSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''DistributedScan設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DistributedScanSetting) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The DPWS extension node compares the whole DpwsExtensionSetting object. Its
					' ProxySettingList is also compared entry by entry by the proxy nodes below,
					' so one proxy difference can mark both this node and a proxy node.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminDpwsExtensionType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpDpwsExtensionSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''DpwsExtension設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

						'Proxy設定1-3
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminProxySetting1
						' The proxy nodes 1 to 3 map to ProxySettingList indexes 0 to 2 and share
						' the MfpProxySetting view class.
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpProxySetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Proxy設定1
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(0)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Proxy 2 compares ProxySettingList(1) in both copies.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminProxySetting2
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpProxySetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Proxy設定2
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(1)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Proxy 3 compares ProxySettingList(2), the last index the proxy nodes use.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminProxySetting3
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpProxySetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Proxy設定3
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.DpwsExtensionSetting.ProxySettingList(2)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Single sign-on compares NetworkSetting.SingleSignOnService.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSingleSignOnType
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSingleSignOnSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''SingleSignOn設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.SingleSignOnService.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SingleSignOnService) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If
						''-- パネル設定 --------------------------------------------------

					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminPanelSettingType
						' The panel root only lets its view review sub-items and always reports
						' eNothing.
						If myAbstractMfpView(i) IsNot Nothing Then CType(myAbstractMfpView(i), MfpPanelInfo).ReviewSubItem()
						enmEditFlag(i) = EEditFlag.eNothing

					' The application key node compares Panel.ApplicationKey under the permanent
					' setting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminAppKeySettingType   '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppKeySetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								' アプリケーションキー設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey) Then
									enmEditFlag(i) = EEditFlag.eChanged

								End If
							End If
						End If
					' The soft key node compares the Key, ApplicationId and Index of each soft key
					' entry, with the number of entries set by the panel size.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminSoftKeySettingType   '実装
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSoftKeySetting).ReviewSubItem
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								'ソフトキー設定
								'実機構造体
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting
									' listCount is the last index compared, not a count, because
									' the For loop below includes its upper bound.
									Dim listCount As Integer
									'パネルサイズによる条件分岐
									If objDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.PanelSizeInDouble.Equals(10.1) = True Then
										listCount = 5
									Else : listCount = 4
									End If

									' Both SoftkeyList copies need entries up to listCount. The
									' loop has no early exit, so every entry's three fields are
									' compared, and any difference gives eChanged.
									For j As Integer = 0 To listCount Step 1
										If Not .SoftkeyList(j).Key.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).Key) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
										If Not .SoftkeyList(j).ApplicationId.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).ApplicationId) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
										If Not .SoftkeyList(j).Index.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList(j).Index) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									Next

								End With
							End If
						End If
					' The Android panel node compares NetworkSetting.AndroidPanel, which sits
					' under the network setting rather than the panel setting.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AndroidPanel
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAndroidPanelSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''Androidパネル設定
								If Not objDevice.DeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AndroidPanel) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

						'送信制限
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminFaxSendAuthType
						' Send restriction has no device-data comparison, so its flag comes only
						' from the view or the error list.
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpSendAuth).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
						End If

					' The RegApp node compares Panel.GroupAffiliationAppList.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.RegApp
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''グループ所属アプリ設定
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' The Group1 to Group6 nodes map to OpenapiAppGroupList items 0 to 5, and all
					' use the MfpAppGroupSetting view class.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group1
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能１Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									' The Count guard reads only the DeviceData list. For example,
									' with three groups there, Group4 needs Count > 3, skips the
									' comparison and keeps the error list's eNothing.
									If .Count > 0 Then
										If Not .Item(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(0)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If

					' Group2 compares item 1 when the DeviceData list holds more than one group.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group2
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能２Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									If .Count > 1 Then
										If Not .Item(1).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(1)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If

					' Group3 compares item 2 when the DeviceData list holds more than two groups.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group3
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能３Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									If .Count > 2 Then
										If Not .Item(2).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(2)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If

					' Group4 compares item 3 when the DeviceData list holds more than three
					' groups.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group4
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能４Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									If .Count > 3 Then
										If Not .Item(3).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(3)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If

					' Group5 compares item 4 when the DeviceData list holds more than four groups.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group5
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能５Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									If .Count > 4 Then
										If Not .Item(4).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(4)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If

					' Group6 compares item 5 when the DeviceData list holds more than five groups.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.Group6
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpAppGroupSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''機能６Groupアプリ設定
								With objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
									If .Count > 5 Then
										If Not .Item(5).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList.Item(5)) Then
											enmEditFlag(i) = EEditFlag.eChanged
										End If
									End If
								End With
							End If
						End If
					' The registered-app list node compares only the first entry of
					' OpenapiAppList. Entries after Item(0) do not affect this flag.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.RegApp_List
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpRegAppListSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)
							If enmEditFlag(i) = EEditFlag.eNothing Then
								''OpenApp登録アプリ
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0).Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Item(0)) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

					' Common paper handling compares the whole
					' PermanentSetting.CommonPaperHandling object.
					Case CIT5Ph42PluginTypes.FunctionTreeNodeType.AdminCommonPaperHandling
						If myAbstractMfpView(i) IsNot Nothing Then
							enmEditFlag(i) = CType(myAbstractMfpView(i), MfpCommonPaperHandlingSetting).ReviewSubItem()
						Else
							enmEditFlag(i) = myAdminErrorList.GetEditFlag(eBoxSetting)

							If enmEditFlag(i) = EEditFlag.eNothing Then
								''用紙（全機種）
								If Not objDevice.DeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling.Equals(objDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) Then
									enmEditFlag(i) = EEditFlag.eChanged
								End If
							End If
						End If

				End Select

			Next
		End Sub

	End Class
End Namespace
