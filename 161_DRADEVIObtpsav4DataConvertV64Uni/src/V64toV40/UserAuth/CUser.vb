' Converts V64 user authentication records into V40 records. Each record passes through
' ConvertItem, which builds a fresh authentication setting with ConvertAuthUserSetting, copies
' card data only for supported card types, rebuilds the counters and adds twenty numbered
' reference groups. MoveCollection selects destination slots by edit flag before calling
' ConvertItem, and returns how many slots it filled. The caller's CAppOption is passed down to
' ConvertAuthUserSetting, where it decides how "BlackOnly" function limits are converted.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV40.Common
Imports V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports V64UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth

Namespace V64toV40.UserAuth
''' <summary>
''' Converts user authentication records from the V64 objects to the V40 objects, either into new
''' items or into existing ones.
''' </summary>
Public Class CUser

#Region " Create/Add/Move/Clear Item/All "

	''' <summary>
	''' コレクション生成
	''' </summary>
	Public Shared Function CreateCollection(ByVal sourceList As V64UserAuth.CUserInfoCollection, _
											ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V40UserAuth.CUserInfoCollection

		' Every source item becomes a new V40 item in source order. A Nothing source item yields a
		' Nothing entry, because ConvertItem returns Nothing for it.
		Dim destList As New V40UserAuth.CUserInfoCollection

		For Each sourceItem As V64UserAuth.CUserInfo In sourceList
			destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
		Next
		Return destList
	End Function

	''' <summary>
	''' データを異動する
	''' </summary>
	''' <param name="sourceList">コピー元リスト</param>
	''' <param name="destList">コピー先リスト</param>
	''' <param name="intStartIndex">次の空きindex</param>
	''' <returns>コピーできた件数</returns>
	Public Shared Function MoveCollection(ByVal sourceList As V64UserAuth.CUserInfoCollection, _
										   ByRef destList As V40UserAuth.CUserInfoCollection, _
										   ByVal intStartIndex As Integer, _
										   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
		' intDestIndex collects the positions of slots flagged Modified or Appended, and
		' intIndexOfIntDestIndex counts them. intIndexOfSourceList counts the slots already
		' overwritten and is also the return value.
		Dim intDestIndex() As Integer = Nothing
		Dim intIndexOfIntDestIndex As Integer = 0
		Dim intIndexOfSourceList As Integer = 0
		With destList
			' Nothing is done and 0 is returned when intStartIndex is beyond the last index.
			' For example, Count 5 and start 2 scans slots 2 to 4.
			If intStartIndex <= .Count - 1 Then
				For i As Integer = intStartIndex To .Count - 1
					Select Case .Item(i).EditFlag
						Case V40Common.CEnumDefine.EEditFlag.Modified, V40Common.CEnumDefine.EEditFlag.Appended
							ReDim Preserve intDestIndex(intIndexOfIntDestIndex)
							intDestIndex(intIndexOfIntDestIndex) = i
							intIndexOfIntDestIndex += 1
					End Select
				Next

				If intIndexOfIntDestIndex > 0 Then
					' Each source item marked None, Added or Edited fills the next collected slot
					' in place. Qualifying source items beyond the collected slots are not
					' written.
					For Each sourceItem As V64UserAuth.CUserInfo In sourceList
						Select Case sourceItem.EditFlag
							Case V64Common.CEnumDefine.EEditFlag.Registered, V64Common.CEnumDefine.EEditFlag.Appended, V64Common.CEnumDefine.EEditFlag.Modified
								If intIndexOfSourceList >= intIndexOfIntDestIndex Then Exit For
								' The slot object is not Nothing, so ConvertItem updates it in
								' place, replacing its AuthUserSetting and rebuilding its
								' reference groups.
								ConvertItem(sourceItem, .Item(intDestIndex(intIndexOfSourceList)), oAppOption)
								intIndexOfSourceList += 1
						End Select
					Next
				End If
			End If
		End With
		Return intIndexOfSourceList
	End Function

#End Region

	' No.15-1 Modify Start
	Public Shared Function ConvertItem(ByVal source As V64UserAuth.CUserInfo, _
										ByVal dest As V40UserAuth.CUserInfo, _
										ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V40UserAuth.CUserInfo

		' A Nothing source returns Nothing without creating or changing dest. Because dest is
		' ByVal, a new object made below reaches the caller only through the return value.
		If source Is Nothing Then
			Return Nothing
		End If

		If dest Is Nothing Then
			dest = New V40UserAuth.CUserInfo
		End If

		With dest
			'認証情報設定
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			'カードキー情報設定
			If source.UserAuthData IsNot Nothing Then
				' Card data is written into the UserAuthData object dest already holds, and only
				' when the method is "CardAuth" and the card type is one of the three listed. In
				' any other case dest's card data is left unchanged.
				With .UserAuthData
					If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
						Select Case source.UserAuthData.CardType
							Case "Felica", "Mifare", "Hid"
								.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
								.AuthNo = source.UserAuthData.AuthNo
								.AuthDataSize = source.UserAuthData.AuthDataSize
								.AuthData = source.UserAuthData.AuthData
								.CardType = source.UserAuthData.CardType

								' This must come after the AuthUserSetting assignment above, which
								' replaced the setting; written earlier, the card data would go
								' into an object that is then discarded.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End Select
					End If
				End With
			End If

			' Without a source counter, dest keeps its existing AuthCounter. With one, the counter
			' and each of its lists are rebuilt from scratch in source order.
			If source.AuthCounter IsNot Nothing Then
				.AuthCounter = New V40UserAuth.Parameter.CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					Dim idx As Integer = 0

					.TotalCounterList = New V40UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(idx), Nothing))
					Next

					.CopyCounterList = New V40UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(idx), Nothing))
					Next

					.PrintCounterList = New V40UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(idx), Nothing))
					Next

					.ScanFaxCounterList = New V40UserAuth.Parameter.CTypeCounterCollection
					For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(idx), Nothing))
					Next

					.TotalSizeCounterList = New V40UserAuth.Parameter.CSizeCounterCollection
					For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(idx), Nothing))
					Next
				End With
			End If

			' Done here because ConvertAuthUserSetting does not touch ReferLicence; the level
			' lands in the newly built AuthUserSetting.
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				Dim referLicenceGroup As V40UserAuth.Parameter.CUserReferLicenceGroup
				' Adds groups numbered "1" to "20", as strings, with no group data taken from the
				' source. AuthUserSetting is rebuilt on every call, so a reused slot does not
				' collect a second set of groups.
				For i As Integer = 1 To 20
					referLicenceGroup = New V40UserAuth.Parameter.CUserReferLicenceGroup()
					referLicenceGroup.ReferGroupNo = CStr(i)
					.ReferGroupList.Add(referLicenceGroup)
				Next
			End With
			' The edit flag is mapped from the source, so a slot reused by MoveCollection takes
			' the source's flag.
			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With
		Return dest
	End Function
	' No.15-1 Modify End

	Public Shared Function ConvertAuthUserSetting(ByVal source As V64UserAuth.Parameter.CAuthUserSetting, _
												   ByRef dest As V40UserAuth.Parameter.CAuthUserSetting, _
												   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V40UserAuth.Parameter.CAuthUserSetting

		' ConvertItem always passes Nothing here, so it always receives a newly created setting.
		If dest Is Nothing Then
			dest = New V40UserAuth.Parameter.CAuthUserSetting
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

				' The IsEnable values for print, scan, print-send, copy and fax send are copied
				' here but overwritten below from the V64 string limits. Box, manual address input
				' and USB scan keep their copied values.
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

				With source.FunctionLimit
					'v4.00機能アップコンバートに対応

					'v4.00
					'「２値機能アップコンバート対象外設定内部変数」、グローバル変数になっているので、メソッドに渡す仕様に変更
					If .EnablePrint2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrint = True
						Else
							dest.FunctionLimit.IsEnablePrint = False
						End If
					ElseIf .EnablePrint2 = "All" Then
						dest.FunctionLimit.IsEnablePrint = True
					Else
						dest.FunctionLimit.IsEnablePrint = False
					End If

					If .EnablePrintSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrintSend = True
						Else
							dest.FunctionLimit.IsEnablePrintSend = False
						End If
					ElseIf .EnablePrintSend2 = "All" Then
						dest.FunctionLimit.IsEnablePrintSend = True
					Else
						dest.FunctionLimit.IsEnablePrintSend = False
					End If

					If .EnableCopy2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableCopy = True
						Else
							dest.FunctionLimit.IsEnableCopy = False
						End If
					ElseIf .EnableCopy2 = "All" Then
						dest.FunctionLimit.IsEnableCopy = True
					Else
						dest.FunctionLimit.IsEnableCopy = False
					End If

					If .EnableScan2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableScan = True
						Else
							dest.FunctionLimit.IsEnableScan = False
						End If
					ElseIf .EnableScan2 = "All" Then
						dest.FunctionLimit.IsEnableScan = True
					Else
						dest.FunctionLimit.IsEnableScan = False
					End If

					If .EnableFaxSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False
						End If
					ElseIf .EnableFaxSend2 = "All" Then
						dest.FunctionLimit.IsEnableFaxSend = True
					Else
						dest.FunctionLimit.IsEnableFaxSend = False
					End If
					'v4.00
					dest.ColorSend.IsSend = True
					' Like color send just above, color print and black-and-white print are forced
					' to True. This replaces the values copied from the source earlier in this
					' method.
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True

				End With
			End With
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
	''' Copies the counter type and count into dest, creating dest when it is Nothing. Because dest
	''' is ByRef, a new object also reaches the caller's variable.
	''' </summary>
	Public Shared Function ConvertTypeCounter(ByVal source As V64UserAuth.Parameter.CTypeCounter, _
											   ByRef dest As V40UserAuth.Parameter.CTypeCounter) As V40UserAuth.Parameter.CTypeCounter
		If dest Is Nothing Then
			dest = New V40UserAuth.Parameter.CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	''' Works like ConvertTypeCounter, but copies a paper size code and its count.
	''' </summary>
	Public Shared Function ConvertSizeCounter(ByVal source As V64UserAuth.Parameter.CSizeCounter, _
											   ByRef dest As V40UserAuth.Parameter.CSizeCounter) As V40UserAuth.Parameter.CSizeCounter
		If dest Is Nothing Then
			dest = New V40UserAuth.Parameter.CSizeCounter
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

End Class
End Namespace
