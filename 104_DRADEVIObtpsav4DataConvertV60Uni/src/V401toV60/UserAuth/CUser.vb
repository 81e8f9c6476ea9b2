' Converts V401 user authentication entries into V60 ones. CreateCollection builds a new V60
' collection by converting every source user. MoveCollection instead writes converted users over
' selected existing slots of a V60 collection. Both go through ConvertItem, which first builds the
' authorization settings with ConvertAuthUserSetting and then writes card data, counters and
' browse limits into that result, using ConvertTypeCounter and ConvertSizeCounter for each counter
' entry. The app option only decides whether an enabled V401 function becomes "All" or "BlackOnly"
' in V60.
Namespace V401toV60.UserAuth
Public Class CUser

#Region " Request "
	''' <summary>
	''' Every source user is converted against a fresh V60 user. ConvertItem gives Nothing for a
	''' Nothing entry, and that value is passed to Add unchanged.
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
											ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
									 As DataObjectV60.Device.UserAuth.CUserInfoCollection

		Dim dest As New DataObjectV60.Device.UserAuth.CUserInfoCollection
		For Each item As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
			dest.Add(ConvertItem(item, Nothing, oAppOption))
		Next
		Return dest
	End Function

	''' <summary>
	''' Pairs source users with destination slots in order and overwrites each slot's contents in
	''' place. It returns how many users were written.
	''' </summary>
	Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, _
										  ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection, _
										  ByVal intStartIndex As Integer, _
										  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
									 As Integer

		'転送不可数を返す
		Dim intCount As Integer = 0
		Dim i As Integer

		' DestListで更新対象を探して配列に詰める
		Dim array As Integer() = Nothing
		' intTotal counts the collected destination slots. The array holds their indexes and grows
		' by one element per match through ReDim Preserve.
		Dim intTotal As Integer = 0
		With destList
			' When intStartIndex is past the last index, nothing is moved and 0 is
			' returned.
			If intStartIndex <= .Count - 1 Then
				For i = intStartIndex To .Count - 1
					' Only slots flagged Appended or Modified from intStartIndex onward become
					' targets. For example, with Count 5, start 2, and flags Modified at 2,
					' Deleted at 3 and Appended at 4, the array becomes {2, 4}.
					Select Case (.Item(i).EditFlag)
						Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
							 DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
							ReDim Preserve array(intTotal)
							array(intTotal) = i
							intTotal += 1
					End Select
				Next

				' 更新対象が在る時 コレクションを転送する
				If intTotal > 0 Then
					' Source users are taken in collection order. Only those flagged Appended,
					' Registered or Modified are used; users with other flags are skipped without
					' using a slot.
					For Each item As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
						Select Case item.EditFlag
							Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
								 DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
								' The loop stops once every collected slot is filled. With array
								' {2, 4} and three qualifying users, the first two go to slots 2
								' and 4 and the method returns 2. If the source runs out first,
								' the remaining slots keep their old data and the result is
								' smaller than intTotal.
								If intCount >= intTotal Then Exit For
								' The return value is ignored because ConvertItem changes the
								' existing slot object that is passed in.
								ConvertItem(item, destList(array(intCount)), oAppOption)
								intCount += 1
						End Select
					Next
				End If
			End If
		End With
		Return intCount
	End Function

	''' <summary>
	''' dest is ByVal. A non-Nothing dest is updated in place, while a Nothing dest is replaced by a
	''' new user that only the return value carries.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, _
									   ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo, _
									   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
									As DataObjectV60.Device.UserAuth.CUserInfo
		Dim i As Integer

		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CUserInfo

		With dest
			' This assignment must come first, because the card data, refer level and refer group
			' steps below all write into the new AuthUserSetting. Any AuthUserSetting the dest
			' held before is dropped.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			'UserAuthDataの値をコピーする
			If Not source.UserAuthData Is Nothing Then
				With .UserAuthData
					' Card fields, including the authorization settings' CardAuthData, are copied
					' only when the method string is exactly "CardAuth". For any other method,
					' dest.UserAuthData is left as it was.
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						'DeviceAuthMethodがCardの時
						.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
						.AuthNo = source.UserAuthData.AuthNo
						.AuthDataSize = source.UserAuthData.AuthDataSize
						.AuthData = source.UserAuthData.AuthData
						.CardType = source.UserAuthData.CardType

						dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
					End If
				End With
			End If

			If Not source.AuthCounter Is Nothing Then
				' A new counter object replaces any earlier one, and every list is rebuilt from
				' the source, so counters never pile up across calls. When source.AuthCounter is
				' Nothing, dest's AuthCounter is left untouched.
				.AuthCounter = New DataObjectV60.Device.UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					Dim intPosition As Integer = 0
					'TotalCounter
					.TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
					' Entries keep their source order, and ConvertTypeCounter copies each one into
					' a new V60 counter.
					For intPosition = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intPosition), Nothing))
					Next

					'CopyCounter
					.CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
					For intPosition = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intPosition), Nothing))
					Next

					'PrintCounter
					.PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
					For intPosition = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intPosition), Nothing))
					Next

					'ScanFaxCounter
					.ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
					For intPosition = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intPosition), Nothing))
					Next

					'TotalSizeCounterList
					.TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
					For intPosition = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intPosition), Nothing))
					Next

				End With
			End If

			'Level閲覧制限を設定
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' The level is copied here because ConvertAuthUserSetting does not touch
				' ReferLicence.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			'閲覧制限Group設定
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				' Twenty group entries numbered "1" through "20" are appended as strings. No group
				' data is read from the source.
				For i = 1 To 20
					Dim item As New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
					item.ReferGroupNo = i.ToString
					.ReferGroupList.Add(item)
				Next
			End With

			' The V401 edit flag is mapped to the V60 value by CCommon.GetEditFlag. This
			' overwrites the flag that a reused slot had when MoveCollection picked it.
			.EditFlag = v4.DataConvertV60.UnityToUnity.V401toV60.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest

	End Function

	''' <summary>
	''' Copies a V401 authorization setting into a V60 one and derives the fields that exist only in
	''' V60. Because dest is ByRef, a Nothing argument variable is replaced with the new object.
	''' </summary>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
												  ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
									 As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

		If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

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

			'SynchronizedTrack
			If Not String.IsNullOrEmpty(.TrackName) Then
				' The choice is made from the TrackName just copied: "Sales" gives "On", while
				' Nothing or an empty string gives "Off".
				.SynchronizedTrack = "On"
			Else
				.SynchronizedTrack = "Off"
			End If

			'機能制限設定
			With .FunctionLimit
				' Besides the eight flags copied directly, five V60 fields follow one rule. A
				' disabled function gives "Off". An enabled one gives "All" when
				' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. oAppOption is
				' read only when the matching function is enabled.
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

				'Print2
				If source.FunctionLimit.IsEnablePrint Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If

				'PrintSend2
				If source.FunctionLimit.IsEnablePrintSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If

				'Scan2
				If source.FunctionLimit.IsEnableScan Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If

				'Copy2
				If source.FunctionLimit.IsEnableCopy Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If

				'FaxSend
				If source.FunctionLimit.IsEnableFaxSend Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If

			End With

			'印字枚数制限設定
			With .TotalPrint
				' The remaining limit groups are plain field copies with no conversion.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			'印刷枚数制限(モノクロ)設定
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			'印刷枚数制限(カラー)設定
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			'送信(カラー)設定
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			'BOX数制限設定
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

		End With

		Return dest

	End Function


	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
											  ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) _
									 As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

		' Both counter helpers create a target when given Nothing and copy only two fields, so the
		' type or size code and the count pass through unchanged.
		If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) _
									 As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

		If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function
#End Region

End Class
End Namespace
