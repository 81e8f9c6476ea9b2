' Converts V53 user-authentication records, with their settings, card data and usage counters,
' into V512s user records. CreateCollection builds a new list. MoveCollection writes converted
' users over existing destination entries whose edit flag is Deleted or Registered, from a start
' index onward, and returns how many it overwrote. ConvertItem takes the setting from
' ConvertAuthUserSetting and the counters from ConvertTypeCounter and ConvertSizeCounter. It then
' fills the refer-licence data and maps the edit flag through CCommon.GetEditFlag. Function-enable
' flags are derived from the V53 strings, and the print and color-send permissions are forced on.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter

Namespace V53tov512s.UserAuth
	Public Class CUser

		''' <summary>
		''' コレクション生成
		''' </summary>
		''' <param name="sourceList">複製元コレクション</param>
		''' <param name="oAppOption">アプリ情報</param>
		''' <returns>複製先のコレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
			' The result is always a new collection in source order.
			Dim destList As New CUserInfoCollection()

			For Each item As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
				' A Nothing item converts to Nothing and is added as such rather than skipped.
				destList.Add(ConvertItem(item, Nothing, oAppOption))
			Next

			Return destList
		End Function

		''' <summary>
		''' コレクション移行
		''' </summary>
		''' <param name="sourceList">移行元コレクション</param>
		''' <param name="destList">移行先コレクション</param>
		''' <param name="intStartIndex">移行元コレクション内での移行開始位置(デフォルトは0)</param>
		''' <returns>移行した項目数</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
			' destList is not replaced; only objects inside it are changed.
			Dim destIndex As Integer
			Dim deleteIndexs() As Integer = Nothing
			Dim deleteCount As Integer = 0
			Dim updateCount As Integer = 0

			With destList
				'移行先コレクション内での既存項目チェック
				If intStartIndex < .Count Then
					' Example: flags [Appended, Deleted, Modified, Registered] with intStartIndex
					' 1 collect slots {1, 3}.
					For i As Integer = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case EEditFlag.Deleted, EEditFlag.Registered
								' The array grows by one per match, so it holds exactly
								' deleteCount slot indexes.
								ReDim Preserve deleteIndexs(deleteCount)
								deleteIndexs(deleteCount) = i
								deleteCount += 1
						End Select
					Next

					'削除対象項目があれば、データ上書き
					If deleteCount > 0 Then
						' The nth source item flagged Add, Normal or Update overwrites the nth
						' collected slot, and other source items are skipped. Once every slot is
						' filled, the loop stops.
						For Each sourceItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
							Select Case sourceItem.EditFlag
								' The accepted source flags differ from the slot flags collected
								' above: a Deleted source item is skipped, while a Registered one
								' fills a slot.
								Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
									If updateCount >= deleteCount Then Exit For
									destIndex = deleteIndexs(updateCount)
									' ConvertItem fills the existing destination object in place,
									' so its return value is not needed.
									ConvertItem(sourceItem, destList.Item(destIndex), oAppOption)
									updateCount += 1
							End Select
						Next
					End If
				End If

			End With

			' Example: three slots and two qualifying sources return 2 and leave the third slot as
			' it was. A start index at or beyond Count returns 0.
			Return updateCount
		End Function

		''' <summary>
		''' 項目変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先(nothingの場合内部でnewする)</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As DataObjectV53.Device.UserAuth.CUserInfo, dest As CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

			Dim i As Integer
			Dim j As Integer

			' A Nothing source returns Nothing and leaves any given destination unchanged.
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New CUserInfo()
			End If

			With dest
				' Nothing is passed, so a new setting object always replaces the old one. The card
				' data copy and the refer-licence steps below write into this new object, so they
				' must come after it.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If source.UserAuthData IsNot Nothing Then
					' UserAuthData is written into as found, so the destination must already hold
					' one.
					With .UserAuthData
						' Only card authentication is carried over. For any other method the
						' destination's UserAuthData fields are left as they were.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' The card data is taken from the source setting, not from
							' UserAuthData, and goes onto the setting created above.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				' Without source counters, a reused destination keeps its earlier AuthCounter.
				If source.AuthCounter IsNot Nothing Then
					.AuthCounter = New DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						i = 0
						' Each list is rebuilt, so earlier counter entries are dropped and the
						' order follows the source.
						.TotalCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With

				End If

				' The refer level is copied here, after ConvertAuthUserSetting has built the
				' setting, because that method does not copy it.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim ReferGroup As DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup

					' Twenty group entries numbered "1" to "20" as strings are appended to
					' whatever the new setting's list already holds. Nothing about groups is read
					' from the source.
					For j = 1 To 20
						ReferGroup = New DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup
						ReferGroup.ReferGroupNo = j.ToString
						.ReferGroupList.Add(ReferGroup)
					Next
				End With

				' A flag that GetEditFlag does not map becomes the V512s enum's default value.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53tov512s.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function

		''' <summary>
		''' CAuthUserSettingの変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先(nothingの場合内部でnewする)</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
			' Same ByRef creation rule as the other converters. Nested parts such as TotalPrint
			' and FunctionLimit must already exist on the destination.
			If dest Is Nothing Then
				dest = New CAuthUserSetting()
			End If

			With dest
				.AuthNo = source.AuthNo
				.UserType = source.UserType
				.Address = source.Address
				.UserName = source.UserName
				.OverWritePassword = source.OverWritePassword
				' The password and its overwrite flag are copied unchanged.
				.Password = source.Password
				.TargetTrackType = source.TargetTrackType
				.TrackID = source.TrackID
				.TrackName = source.TrackName
				.IconID = source.IconID

				' 総印刷枚数制限
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				' モノクロ印刷
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					' This IsPrint, ColorPrint.IsPrint and ColorSend.IsSend are all set to True
					' further down, so the copied values never survive.
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				' カラー印刷
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				' カラー送信
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				With .FunctionLimit

					' Print, scan, print-send, copy and fax-send copied here are replaced below
					' from the V53 string fields. Only IsEnableBox keeps its copied value among
					' these six.
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					' "FaxOnly" becomes "Off"; any other value, Nothing included, is copied
					' unchanged.
					If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
						.EnableAddressManualInput = "Off"
					Else
						.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
					End If
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead


					With source.FunctionLimit
						' Only the value "Off" disables a function. For example "BlackOnly" or
						' Nothing both give True.
						If .EnablePrint2 = "Off" Then
							dest.FunctionLimit.IsEnablePrint = False
						Else
							dest.FunctionLimit.IsEnablePrint = True
						End If
						If .EnablePrintSend2 = "Off" Then
							dest.FunctionLimit.IsEnablePrintSend = False
						Else
							dest.FunctionLimit.IsEnablePrintSend = True
						End If
						If .EnableCopy2 = "Off" Then
							dest.FunctionLimit.IsEnableCopy = False
						Else
							dest.FunctionLimit.IsEnableCopy = True
						End If
						If .EnableScan2 = "Off" Then
							dest.FunctionLimit.IsEnableScan = False
						Else
							dest.FunctionLimit.IsEnableScan = True
						End If
						If .EnableFaxSend2 = "Off" Then
							dest.FunctionLimit.IsEnableFaxSend = False
						Else
							dest.FunctionLimit.IsEnableFaxSend = True
						End If

						' Color send, color print and black-and-white print are enabled whatever
						' the source said, overriding the values copied above.
						dest.ColorSend.IsSend = True
						dest.ColorPrint.IsPrint = True
						dest.BwPrint.IsPrint = True
					End With

				End With

				' The box limit fields are copied unchanged.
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
		''' カウンタ種別の変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先(nothingの場合内部でnewする)</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
			If dest Is Nothing Then
				dest = New CTypeCounter()
			End If

			With dest
				' The counter type and count are copied unchanged.
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' サイズカウンタの変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先(nothingの場合内部でnewする)</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
			If dest Is Nothing Then
				dest = New CSizeCounter()
			End If

			With dest
				' The size code and count are copied unchanged.
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function


	End Class
End Namespace
