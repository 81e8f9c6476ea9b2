' Converts user-authentication records from the V53 data objects into the V51 ones.
' CreateCollection builds a new V51 list by converting every source item. MoveCollection instead
' writes converted items into existing V51 entries flagged Appended, starting at a given index.
' Both go through ConvertItem. ConvertItem copies the settings through ConvertAuthUserSetting,
' copies card data only for card authentication, rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through the shared CCommon
' helper. The app option passed in is used only to convert the print-related function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV51.UserAuth

	Public Class CUser

		''' <summary>
		''' コレクションを作成する
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV51.Device.UserAuth.CUserInfoCollection
			' Each source item, in order, gets a fresh V51 object because ConvertItem is called
			' with no destination; a Nothing source item is passed on to Add as Nothing.
			Dim destList As New DataObjectV51.Device.UserAuth.CUserInfoCollection()

			For Each item As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next

			Return destList
		End Function

		''' <summary>
		''' データを移し変える
		''' </summary>
		''' <param name="sourceList">移し変え元</param>
		''' <param name="destList">移し変え先</param>
		''' <param name="intStartIndex">移し変え先の開始位置</param>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As DataObjectV51.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer, _
											  ByVal oAppOption As CAppOption) As Integer

			Dim i As Integer
			Dim j As Integer
			' Holds the destination indexes flagged Appended; it grows by one element each time
			' with ReDim Preserve, so after the scan its length equals intAddCount.
			Dim tempList() As Integer = Nothing
			Dim intAddCount As Integer = 0
			' Counts the source items written into destList; it is also the return value.
			Dim intHitCount As Integer = 0

			' A start index past the last element leaves destList unchanged and returns 0.
			If intStartIndex < destList.Count Then

				'addデータの位置登録用
				For i = intStartIndex To destList.Count - 1
					If destList(i).EditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended Or _
					   destList(i).EditFlag = DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended Then

						ReDim Preserve tempList(intAddCount)
						tempList(intAddCount) = i
						intAddCount += 1
					End If
				Next

				' Example: five destination items, intStartIndex 2, and flags Appended, another
				' flag, Appended at indexes 2 to 4 give tempList {2, 4}. Source flags 2, 1, 0, 3
				' then skip the first, write the second into index 2 and the third into index 4,
				' and stop at the fourth, returning 2.
				If intAddCount > 0 Then
					For Each item As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
						' Only source items with flag 0, 1 or 3 use up a slot, and they fill the
						' collected positions in source order. Once intAddCount positions are filled,
						' the loop stops.
						Select Case item.EditFlag
							Case 0, 1, 3								'None, Add,  Update
								If intHitCount >= intAddCount Then Exit For
								' The return value is not needed here: with a non-Nothing
								' destination, ConvertItem fills that same object in place, and
								' the collection already holds it.
								ConvertItem(item, destList(tempList(intHitCount)), oAppOption)
								intHitCount += 1
								Exit Select
						End Select
					Next
				End If
			End If

			' This is 0 when intStartIndex is past the end, when no slot is Appended, or when no
			' source item has flag 0, 1 or 3.
			Return intHitCount
		End Function


		''' <summary>
		''' アイテムのデータコンバートを実施します
		''' </summary>
		''' <param name="source">コンバート元データ</param>
		''' <param name="dest">コンバート先</param>
		Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV51.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV51.Device.UserAuth.CUserInfo

			' A Nothing source yields Nothing and leaves any given dest untouched.
			If source Is Nothing Then
				Return Nothing
			End If

			' Without a destination a new V51 object is built; otherwise the given object is
			' overwritten in place and returned.
			If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CUserInfo()

			With dest

				' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so
				' settings already on dest are replaced, not merged. This must run first, because
				' the card data, refer-level and group lines below write into this new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				If Not source.UserAuthData Is Nothing Then
					' The card fields are written into the UserAuthData already on dest. For any
					' other authentication method nothing here is written, so dest.UserAuthData
					' keeps its existing values and CardAuthData stays as ConvertAuthUserSetting
					' left it.
					With .UserAuthData
						'カード以外はコンバート対象としない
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

				If Not source.AuthCounter Is Nothing Then

					Dim i As Integer
					' A fresh counter object and fresh lists are built on each call, so earlier
					' counters on dest are dropped. Each element is converted into a new V51
					' counter, keeping source order.
					.AuthCounter = New DataObjectV51.Device.UserAuth.Parameter.CAuthCounter()

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						i = 0

						'合計
						.TotalCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()

						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						'コピー
						.CopyCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()

						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						'プリント
						.PrintCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()

						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						'スキャン/Fax送信
						.ScanFaxCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()

						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						'合計サイズ
						.TotalSizeCounterList = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection()

						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With
				End If

				' Only the level setting is copied from the source. The group setting takes
				' nothing from the source.
				With .AuthUserSetting.ReferLicence
					'レベル参照設定
					With .ReferLevelSetting
						.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
						.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
					End With

					'グループ参照設定
					With .ReferGroupSetting
						Dim referGroup As DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup

						' Twenty groups are appended, each carrying only its number as text, "1"
						' through "20"; they are added to whatever ReferGroupList the new settings
						' object holds.
						For intLoop As Integer = 1 To 20
							referGroup = New DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
							referGroup.ReferGroupNo = intLoop.ToString()

							.ReferGroupList.Add(referGroup)
						Next
					End With

				End With

				' The V53 edit flag is mapped to the V51 enumeration by the shared helper.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies account, limit and function-permission settings field by field into dest,
		''' creating dest when it is Nothing; because dest is ByRef, a new object is also handed
		''' back through the caller's variable. Every nested block reads source directly, so source
		''' and its nested parts are expected to be non-Nothing.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
												ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
												ByVal oAppOption As CAppOption) As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
			If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType
				.Address = source.Address

				.UserName = source.UserName

				.OverWritePassword = source.OverWritePassword

				.Password = source.Password

				'媒体タイプ
				.TargetTrackType = source.TargetTrackType

				'媒体ID
				.TrackID = source.TrackID

				'媒体名
				.TrackName = source.TrackName

				'ICON
				.IconID = source.IconID

				'アカウント設定
				.AccountStop = source.AccountStop

				'合計印刷数
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'モノクロ印刷数制限
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'カラー印刷数制限
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'カラー送信制限
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				'Function利用制限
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

					' Copy, print and print-send permissions go through the CCommon conversion
					' with the app option, while the scan and fax-send values are copied as they
					' are.
					.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
					.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
					.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV53toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				'カラーはTrueで固定
				.ColorSend.IsSend = True
				.ColorPrint.IsPrint = True
				.BwPrint.IsPrint = True

				'ボックス番号制限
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
		''' Creates the destination counter when it is Nothing and copies only the counter type and
		''' count.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
												   ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter _
													) As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' Same pattern as ConvertTypeCounter, copying the size code and count.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
												   ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter _
													) As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function


	End Class

End Namespace
