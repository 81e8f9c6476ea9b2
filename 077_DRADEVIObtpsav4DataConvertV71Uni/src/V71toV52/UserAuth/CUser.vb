' Converts V71 user records into V52 ones, either into a new collection or into selected existing
' entries of a V52 collection. Both collection methods call ConvertItem per record. ConvertItem
' rebuilds the auth user setting through ConvertAuthUserSetting, copies card data only for card
' authentication, rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter,
' and appends twenty numbered refer groups. The copy, print and print-send limits are recomputed
' by CCommon.ConvertFunctionLimitV71toV52forPrint rather than copied, so the
' BulkFunctionConvertTrueIsColor option can turn them into "All" or "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV52.Common

Namespace V71toV52.UserAuth

	''' <summary>
	''' CUserクラスコンバートクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		''' <summary>CUserCollectionを生成する</summary>
		''' <param name="sourceList">元となるCUserCollection</param>
		''' <param name="oAppOption">アプリオプション情報クラス</param>
		''' <returns>変換されたCUserCollectionを返す。</returns>
		''' <remarks>新しいコレクションを生成したい場合に使います。</remarks>
		Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
												ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
												As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

			' Every entry is converted in order whatever its edit flag, so the result has as many
			' entries as sourceList; a Nothing entry becomes a Nothing entry.
			Dim convertCollection As New v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
			For Each userInfo As v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
				convertCollection.Add(ConvertItem(userInfo, Nothing, oAppOption))
			Next
			Return convertCollection
		End Function
		''' <summary>CUserCollectionを既存のコレクションにマージする</summary>
		''' <param name="sourceList">元となるCUserCollection</param>
		''' <param name="destList">マージ先のCUserCollection</param>
		''' <param name="intStartIndex">マージ開始インデックス</param>
		''' <param name="oAppOption">アプリオプション情報クラス</param>
		''' <returns>マージされたアイテムの数を返す</returns>
		''' <remarks>同じアイテムの項目(EditFlagがNone,RemoveもしくはUpdate)に対してソースの情報のマージをします。</remarks>
		Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim intCnt1 As Integer
			Dim intCnt2 As Integer
			Dim arrNum() As Integer = Nothing
			intCnt2 = 0
			Dim intCount As Integer = 0

			With destList
				' The block runs only when intStartIndex is at or below the last index, so a start index
				' past the last item merges nothing and returns 0.
				If intStartIndex <= .Count - 1 Then
					' Slots are destList entries from intStartIndex onward flagged Appended or
					' Deleted. They are collected in ascending order into arrNum, which grows by
					' one per match. Example: flags [Registered, Appended, Deleted, Appended] with
					' start 0 give arrNum {1, 2, 3}.
					For intCnt1 = intStartIndex To .Count - 1 Step 1
						Select Case .Item(intCnt1).EditFlag
							Case v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
								ReDim Preserve arrNum(intCnt2)
								arrNum(intCnt2) = intCnt1
								intCnt2 = intCnt2 + 1
						End Select
					Next
					If intCnt2 > 0 Then
						' Sources flagged Registered, Modified or Deleted fill the slots in order,
						' and other flags are skipped without using a slot. Continuing the
						' example, sources [Registered, Appended, Modified, Deleted] write into
						' entries 1, 2 and 3, and 3 is returned.
						For Each userInfo As v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
							Select Case userInfo.EditFlag
								Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
									' The stop check runs only on an eligible source, so once
									' every slot is used any remaining sources are ignored.
									If intCount >= intCnt2 Then Exit For
									' The return value is dropped because ConvertItem writes into
									' the existing entry passed as dest. destList itself is never
									' reassigned.
									ConvertItem(userInfo, .Item(arrNum(intCount)), oAppOption)
									intCount = intCount + 1
							End Select
						Next
					End If
				End If
			End With
			Return intCount
		End Function

		''' <summary>
		''' CUserクラスを変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <param name="oAppOption">アプリオプション情報クラス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.UserAuth.CUserInfo, _
										   ByVal dest As v4.DataObjectV52.Device.UserAuth.CUserInfo, _
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
										   As v4.DataObjectV52.Device.UserAuth.CUserInfo

			' A Nothing source yields Nothing and leaves dest unchanged. dest is ByVal, so an
			' object created for a Nothing dest reaches the caller only through the return value.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.CUserInfo

			With dest
				' AuthUserSetting is always replaced by a new object from ConvertAuthUserSetting.
				' The later writes to dest.AuthUserSetting (card data and refer licence) must stay
				' after this line or they would land on the replaced object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Card fields are copied only for "CardAuth". For any other method, dest's
						' existing UserAuthData keeps its values and the new setting receives no
						' source card data. The card data comes from source.AuthUserSetting
						' because ConvertAuthUserSetting does not copy it.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If
				If source.AuthCounter IsNot Nothing Then
					' A new AuthCounter replaces any existing one, and each of its five lists is
					' rebuilt with one converted counter per source counter, in source order. When
					' source.AuthCounter is Nothing, dest keeps its own.
					.AuthCounter = New v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						Dim count As Integer
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						count = 0
						.TotalCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For count = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(count), Nothing))
						Next
						.CopyCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For count = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(count), Nothing))
						Next
						.PrintCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For count = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(count), Nothing))
						Next
						.ScanFaxCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For count = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(count), Nothing))
						Next
						.TotalSizeCounterList = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
						For count = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(count), Nothing))
						Next
					End With
				End If

				' Refer-level values are copied here because ConvertAuthUserSetting leaves the
				' refer licence alone. This relies on the new V52 setting already holding its
				' ReferLicence objects.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Twenty groups numbered "1" to "20", as strings, are appended without reading
					' any source group. Because AuthUserSetting was rebuilt at the top of this
					' method, converting into the same dest again does not stack groups from
					' earlier calls.
					For cnt As Integer = 1 To 20
						Dim referGroup As New v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
						referGroup.ReferGroupNo = cnt.ToString
						.ReferGroupList.Add(referGroup)
					Next
				End With

				' The edit flag goes through CCommon because the V71 and V52 flags are different
				' enum types.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' CAuthUserSettingクラスを変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <param name="oAppOption">アプリオプション情報クラス</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
													  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
													  As v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
			' dest is ByRef, so a setting created for a Nothing target is also handed back through
			' the caller's variable. ConvertItem passes Nothing every time.
			If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
			With dest
				' Identity, password, track link and account-stop fields are copied unchanged. The
				' limit groups below write into dest's existing sub-objects.
				.AuthNo = source.AuthNo
				.UserType = source.UserType
				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				.IconID = source.IconID
				.AccountStop = source.AccountStop
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					' Copy, print and print-send limits are recomputed rather than copied: exact
					' "Off" is kept, and anything else becomes "All" when
					' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. Example: a
					' source "BlackOnly" with the option True becomes "All", and a source "All"
					' with the option False becomes "BlackOnly". oAppOption must not be Nothing
					' once any of the three values differs from "Off".
					.EnableCopy2 = CCommon.ConvertFunctionLimitV71toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption)       ' V71 -> V52
					.EnablePrint2 = CCommon.ConvertFunctionLimitV71toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption)     ' V71 -> V52
					.EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption) ' V71 -> V52
					' Scan and fax-send limits are copied verbatim, so the colour option never
					' affects them.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With
				' Both box-limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
				' independently of each other.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
			End With
			Return dest
		End Function
		''' <summary>
		''' Creates or fills a V52 type counter with CounterType and Count. ConvertItem passes
		''' Nothing, so each list entry is a new object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) _
												  As v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function
		''' <summary>
		''' Same pattern for size counters, copying SizeCode and Count into a new or supplied V52
		''' counter.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) _
												  As v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function
	End Class
End Namespace
