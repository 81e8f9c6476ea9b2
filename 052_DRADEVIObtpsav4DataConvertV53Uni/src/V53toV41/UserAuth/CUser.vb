' Converts user records from the 5.3 model into the 4.1 model. CreateCollection builds a new list,
' and MoveCollection writes source users into slots of an existing list flagged Appended. Both go
' through ConvertItem, which builds the user setting through ConvertAuthUserSetting and copies
' card data only for card authentication. ConvertItem also rebuilds the five counter lists with
' ConvertTypeCounter and ConvertSizeCounter, appends twenty refer group entries, and maps the edit
' flag through CCommon.GetEditFlag. The app option passes down to ConvertAuthUserSetting, where it
' decides how a "BlackOnly" function string becomes an on or off flag.
Option Strict On
Option Explicit On
Option Infer On

Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV41.Common


'*********************************************************************************
'UserInfo情報オブジェクト変換機能
'[説明]
'UserInfo情報オブジェクトを5.3→4.1へ変換する機能を提供する
'*********************************************************************************

Namespace V53toV41.UserAuth

	''' <summary>
	''' UserInfoオブジェクトの変換
	''' </summary>
	Public Class CUser

#Region "UserInfoCollection変換"
		''' <summary>
		''' UserInfo情報のコレクション変換を行うメソッド
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
												ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection

			'返却用宣言
			Dim returnValue As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection

			' Each source item gets a new 4.1 user, in source order. A Nothing item comes back
			' from ConvertItem as Nothing, and that is what gets added.
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
				returnValue.Add(ConvertItem(item, Nothing, oAppOption))
			Next

			Return returnValue

		End Function

		''' <summary>
		''' UserInfo情報のコレクション設定を行うメソッド
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			'対象index配列
			Dim indexArray() As Integer = Nothing
			'index設定
			Dim intIndex As Integer = 0
			'対象index配列追加用
			Dim intArrayCount As Integer = 0

			With destList
				' When intStartIndex is not below Count, nothing is written and 0 is returned.
				If intStartIndex < .Count Then

					' Free slots here are the dest entries at or after intStartIndex whose flag is
					' Appended. Their indexes are collected in order, and intArrayCount ends as
					' their count.
					For index = intStartIndex To .Count - 1
						Select Case .Item(index).EditFlag
							Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
								' ReDim Preserve grows the array by one per matching slot and
								' keeps the indexes already stored.
								ReDim Preserve indexArray(intArrayCount)
								indexArray(intArrayCount) = index
								intArrayCount += 1
							Case Else
						End Select
					Next

					If intArrayCount > 0 Then
						For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
							' Only source items flagged Appended, Registered or Modified are
							' moved; other items are skipped and take no slot. Example: with slots
							' at 3 and 5 and source flags Deleted, Appended, Modified, Appended,
							' the second item goes to 3, the third to 5, and 2 is returned.
							Select Case item.EditFlag
								Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
									 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

									' Each matching source item fills the next collected slot, in
									' order. Once every slot is filled, the loop stops and the
									' remaining such source items are not moved. The dest item is changed
									' in place and the return value is not needed.
									If intIndex >= intArrayCount Then Exit For
									ConvertItem(item, .Item(indexArray(intIndex)), oAppOption)
									intIndex += 1

								Case Else
							End Select
						Next
					End If

				End If

			End With

			' Counts the items written, from 0 up to the number of collected slots.
			Return intIndex

		End Function

		''' <summary>
		''' UserInfo情報のデータ変換を行うメソッド
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
										   ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, _
										   ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo

			' A Nothing source gives Nothing. Because dest is ByVal here, a new object made for a
			' Nothing dest reaches the caller only through the return value.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
			End If

			With dest

				' Always gives the target a fresh setting object, so the one a reused dest held is
				' replaced. This call must come before the card block below, which writes
				' CardAuthData into the new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If Not (source.UserAuthData Is Nothing) Then
					With .UserAuthData
						' Card data is copied only when the method string equals "CardAuth". For
						' any other method, the UserAuthData object dest already holds and the new
						' setting's CardAuthData keep the values they had.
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

				' When the source has no counter, dest keeps its existing AuthCounter. Otherwise a
				' new counter replaces it and the five lists are rebuilt with one converted entry
				' per source entry.
				If Not (source.AuthCounter Is Nothing) Then

					.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthCounter

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim intIndex As Integer
						intIndex = 0
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
						Next
						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
						Next
						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
						Next
						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
						For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
						Next
						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
						For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
						Next
					End With
				End If

				'PredefineにないReferGroupListを追加
				'Copy時にGroupListがない (15件の時PSA5件表示 の対応)
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' The refer level values are written into the sub-objects of the setting built
					' just above.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting

					' Appends twenty group entries numbered "1" through "20" as strings, after any
					' entries the list already holds. Only ReferGroupNo is set on each entry, and
					' no group data is read from the source.
					For intEachRef As Integer = 1 To 20
						Dim id As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
						id.ReferGroupNo = intEachRef.ToString()
						.ReferGroupList.Add(id)
					Next
				End With

				' The edit flag is mapped last. In MoveCollection, this replaces the Appended flag
				' of the reused slot with the source's mapped flag.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function


#End Region

#Region "AuthUserSetting変換メソッド"

		''' <summary>
		''' AuthUserSetting情報を変換するメソッド
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting,
													  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting,
													  ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so a setting created here also replaces the caller's Nothing
			' variable.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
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

				' The IsPrint and IsSend values copied in these blocks are overwritten at the end
				' of the FunctionLimit block, which sets all three to True.
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				With .FunctionLimit
					' The print, scan, print-send, copy and fax-send flags copied here are
					' replaced further down by values derived from the 5.3 string fields. The box,
					' USB, auth device, mobile print and web browser flags keep the copied values.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' "FaxOnly" becomes "Off"; every other value is copied as it is.
					If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					With source.FunctionLimit
						' Each function string maps to one flag. "All" gives True, "BlackOnly"
						' gives the value of oAppOption.BulkFunctionConvertBluckOnlyIsTrue, and
						' any other value, including Nothing, gives False. Example: EnableScan2
						' "BlackOnly" gives IsEnableScan False when the option is False and True
						' when it is True. The option is read only for "BlackOnly".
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
						' Color send, color print and black-and-white print are forced on whatever
						' the source said, overriding the copies made above.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					End With
				End With
				' The box limit values are copied into the object the setting already holds.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest

		End Function


#End Region

#Region "TypeCounter変換メソッド"

		''' <summary>
		''' TypeCounter情報を変換するメソッド
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

			' The ByRef target is created when it is Nothing; the counter type and count are
			' copied as they are.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

#End Region

#Region "SizeCounter変換メソッド"

		''' <summary>
		''' SizeCounter情報を変換するメソッド
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
												  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

			' The ByRef target is created when it is Nothing; the size code and count are copied
			' as they are.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

#End Region

	End Class

End Namespace
