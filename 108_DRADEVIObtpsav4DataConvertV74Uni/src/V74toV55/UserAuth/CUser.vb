' Converts V74 user-authentication records into V55 ones, either as a new collection or by
' overwriting entries in an existing one. CreateCollection and MoveCollection hand each item to
' ConvertItem, which builds the settings through ConvertAuthUserSetting and rebuilds the counter
' lists through ConvertTypeCounter and ConvertSizeCounter. MoveCollection pairs source and
' destination items by their position among edited entries, not by any key, so the order of both
' lists matters. The application options reach only the function-limit conversion for copy, print
' and print-send.
Namespace V74toV55.UserAuth
	Public Class CUser


		''' <summary>
		''' Passes Nothing as the destination so every element becomes a fresh V55 object, keeping
		''' source order; an empty source gives an empty collection, and a Nothing source element
		''' adds a Nothing entry because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.CUserInfoCollection
			' 変換先のコレクションを生成
			Dim destinationList As New DataObjectV55.Device.UserAuth.CUserInfoCollection()
			' 変換元の要素を列挙する
			For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
				'  要素を変換する
				' コレクションに要素を追加する。
				destinationList.Add(UserAuth.CUser.ConvertItem(sourceItem, Nothing, oAppOption))
			Next
			Return destinationList
		End Function

		''' <summary>
		''' Two passes: first collect the indices of Registered or Modified destination entries from
		''' intStartIndex on, then overwrite them in order with Registered, Modified or Deleted
		''' source items. Example: start 2, destination flags at 2..4 are Registered, other,
		''' Modified, so the indices are {2, 4}; three edited source items fill 2 and 4, the third
		''' hits Exit For, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV55.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			Dim arrIntIndex As Integer() = Nothing
			Dim intCntConvert As Integer = 0
			Dim intCntSrc As Integer = 0
			Dim intDestIndex As Integer
			' Same object as destList, so ConvertItem's in-place writes land in the caller's
			' collection.
			Dim destinationList As DataObjectV55.Device.UserAuth.CUserInfoCollection = destList
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= destinationList.Count - 1 Then
				' 処理単位の開始位置から要素数分のループ
				For intDestIndex = intStartIndex To destinationList.Count - 1
					Select Case destinationList.Item(intDestIndex).EditFlag
						Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
							' The array grows by one per match and stays Nothing when nothing
							' matches, which the intCntConvert > 0 check guards.
							ReDim Preserve arrIntIndex(intCntConvert)
							arrIntIndex(intCntConvert) = intDestIndex
							intCntConvert += 1
						Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve arrIntIndex(intCntConvert)
							arrIntIndex(intCntConvert) = intDestIndex
							intCntConvert += 1
						Case Else
					End Select
				Next

				' 処理対象が存在する場合（変換対象が存在する場合に実行）
				If intCntConvert > 0 Then
					' 処理単位のインデックスを取得して、変換処理を実行する
					For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
						Select Case sourceItem.EditFlag
							' Deleted source items consume a destination slot too, though only
							' Registered or Modified destination entries were collected.
							Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
								' Stops once every collected destination slot has been filled, so
								' the return value is the smaller of the two edited counts.
								If intCntSrc >= intCntConvert Then Exit For
								ConvertItem(sourceItem, destinationList.Item(arrIntIndex(intCntSrc)), oAppOption)
								intCntSrc += 1
							Case Else
						End Select
					Next

				End If
			End If
			' Clears only the local reference; the caller's collection is unaffected.
			destinationList = Nothing

			Return intCntSrc
		End Function

		''' <summary>
		''' Fills dest in place when given, otherwise creates one; a Nothing source returns Nothing
		''' before any object is made.
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV74.Device.UserAuth.CUserInfo, dest As DataObjectV55.Device.UserAuth.CUserInfo, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.CUserInfo
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.CUserInfo()
			End If

			With dest
				' Nothing is passed, so AuthUserSetting is always replaced by a new object and
				' dest's previous setting is discarded; this must precede the card block and refer
				' settings, which write into the new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then
					With .UserAuthData
						' Exact string comparison; for any other method the destination
						' UserAuthData keeps whatever values it already held.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' CardAuthData is not copied by ConvertAuthUserSetting, so it reaches
							' the destination only for card-authenticated users.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				If source.AuthCounter IsNot Nothing Then
					' A new counter object with new lists replaces any earlier counters; when
					' source.AuthCounter is Nothing the destination keeps its existing
					' AuthCounter.
					.AuthCounter = New DataObjectV55.Device.UserAuth.Parameter.CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim intCntCnt As Integer = 0

						' CounterList
						.TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						' An empty source list gives Count - 1 = -1, so the loop body never runs
						' and the new list stays empty.
						For intCntCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCntCnt), Nothing))
						Next

						' CopyCounterList
						.CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intCntCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCntCnt), Nothing))
						Next

						' PrintCounterList
						.PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intCntCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCntCnt), Nothing))
						Next

						' ScanFaxCounterList
						.ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
						For intCntCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCntCnt), Nothing))
						Next

						' TotalSize
						.TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
						For intCntCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCntCnt), Nothing))
						Next
					End With

				End If

				'IsEnableReferLevel
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				'ReferGroupSetting
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim refLic As DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup
					' Appends twenty groups numbered "1" to "20" regardless of the source's group
					' list; since AuthUserSetting was just replaced, repeated conversions of the
					' same dest add them to a new object's list each time.
					For count_i As Integer = 1 To 20 Step +1
						refLic = New DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup()
						refLic.ReferGroupNo = count_i.ToString()
						.ReferGroupList.Add(refLic)
					Next
				End With
				' The edit flag is mapped through the shared V74-to-V55 helper rather than cast,
				' since the two enums are separate types.
				.EditFlag = UnityToUnity.V74toV55.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' Scalar fields are copied directly, while nested groups such as TotalPrint and
		''' FunctionLimit are written into the objects dest already holds instead of being replaced.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting()
			End If
			With dest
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

				' TotalPrint
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' BwPrint
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' ColorPrint
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' ColorSend
				.ColorSend.IsSend = source.ColorSend.IsSend

				' FunctionLimit
				' >>構造体へ代入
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
					' Copy, print and print-send second-level limits are translated using the
					' application options; scan and fax-send values are copied unchanged.
					.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV55forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV55forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV55forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				' UserBoxLimit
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
		''' Reuses dest when given; because dest is ByRef, a caller's Nothing variable receives the
		''' newly created counter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Same pattern as ConvertTypeCounter, copying the size code and count.
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function

	End Class

End Namespace
