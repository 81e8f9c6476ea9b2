' Converts user authentication records from the V71 data objects into their V72 counterparts.
' CreateCollection builds a fresh V72 list item by item. MoveCollection instead writes converted
' V71 items into existing V72 entries whose edit flag marks them as appended or registered. Both
' hand each item to ConvertItem, which calls ConvertAuthUserSetting for the user settings and
' ConvertTypeCounter and ConvertSizeCounter for each counter entry, then fills card data,
' reference licence settings and the edit flag. IsMonochrome is passed all the way down and
' changes only how the copy, print and print-send limits are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V71toV72.Common

Namespace V71toV72.UserAuth
	''' <summary>
	''' User変換処理
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

#Region "List変換"

		''' <summary>
		''' Builds a new V72 list in the same order as sourceList, with one new object per source
		''' item; an empty source gives an empty list. A Nothing item in sourceList makes
		''' ConvertItem return Nothing, and that Nothing is added as an entry.
		''' </summary>
		Public Shared Function CreateCollection(
										ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection,
										ByVal oAppOption As CAppOption,
										ByVal IsMonochrome As Boolean
									) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next
			Return destList
		End Function

		''' <summary>
		''' Pairs source items with existing destination slots in order and converts each pair in
		''' place, returning how many slots were filled. For example, with five dest entries,
		''' intStartIndex 2 and entries 2 and 4 flagged Appended, the first two qualifying source
		''' items overwrite destList(2) and destList(4) and the result is 2. If fewer source items
		''' qualify, the result is smaller and the remaining slots are left as they were.
		''' </summary>
		Public Shared Function MoveCollection(
										ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection,
										ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection,
										ByVal intStartIndex As Integer,
										ByVal oAppOption As CAppOption,
										ByVal IsMonochrome As Boolean
									) As Integer

			Dim intIndexArray() As Integer = Nothing
			Dim intAddCount As Integer = 0
			Dim intTargetCount As Integer = 0

			' Only entries from intStartIndex onward are candidates; nothing is touched when
			' intStartIndex is past the last index.
			If (intStartIndex < destList.Count) Then
				For i As Integer = intStartIndex To destList.Count - 1
					Select Case destList(i).EditFlag
						Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
								v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
							' The index array grows by one element for each matching slot, so it
							' always holds exactly intAddCount indices in ascending order.
							ReDim Preserve intIndexArray(intAddCount)
							intIndexArray(intAddCount) = i
							intAddCount += 1
					End Select
				Next
				If (intAddCount > 0) Then
					' Source items are matched to slots purely by their order among the qualifying
					' items, not by any key.
					For Each item As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
						Select Case item.EditFlag
							Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
								v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
								v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
								' Because dest is not Nothing here, ConvertItem overwrites the
								' fields of the existing list entry rather than creating a new
								' object, so its return value is not needed.
								ConvertItem(item, destList(intIndexArray(intTargetCount)), oAppOption, IsMonochrome)
								intTargetCount += 1
								' Stops as soon as every collected slot has been used, which keeps
								' intIndexArray from being indexed past its end.
								If (intTargetCount >= intAddCount) Then Exit For
						End Select
					Next
				End If
			End If

			Return intTargetCount
		End Function

#End Region


#Region "Item変換関連"

		''' <summary>
		''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
		''' source returns Nothing without touching dest. source.AuthUserSetting must not be
		''' Nothing, because it is read without a check both here and in ConvertAuthUserSetting.
		''' </summary>
		Public Shared Function ConvertItem(
										ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo,
										ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo,
										ByVal oAppOption As CAppOption,
										ByVal IsMonochrome As Boolean
									) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New v4.DataObjectV72.Device.UserAuth.CUserInfo
			End If

			With dest
				' Passing Nothing makes ConvertAuthUserSetting create a new settings object, so
				' any settings already on a reused dest are replaced. The later steps that write
				' into dest.AuthUserSetting rely on this having run first.
				.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				If source.UserAuthData IsNot Nothing Then
					' This writes into the UserAuthData object dest already holds; it is not
					' created here.
					With .UserAuthData
						' Card fields are copied only when the method is "CardAuth"; for any other
						' method, dest's UserAuthData and the card data in its settings are left
						' unchanged.
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This has to come after the settings conversion above, or the new
							' settings object would replace the copied card data.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				' The counters below are set only when the source has an AuthCounter.
				If source.AuthCounter IsNot Nothing Then
					' The counter object and every counter list are rebuilt, so counts on a reused
					' dest are replaced rather than merged. Each of the five source lists must not
					' be Nothing.
					.AuthCounter = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intLoop As Integer = 0

						.TotalCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
						Next

						.CopyCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
						Next

						.PrintCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
						Next

						.ScanFaxCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
						For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
						Next

						.TotalSizeCounterList = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
						For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
						Next
					End With
				End If

				' Only the level settings are copied from the source licence; the group list below
				' is generated rather than copied.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends 20 groups numbered "1" to "20" as strings, with nothing else set on
					' them here.
					For intIndex As Integer = 1 To 20
						Dim referLicenceGroup As New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
						referLicenceGroup.ReferGroupNo = (intIndex).ToString
						.ReferGroupList.Add(referLicenceGroup)
					Next
				End With

				' The V71 edit flag is mapped to the V72 enum through CCommon.GetEditFlag instead
				' of being copied directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest
		End Function

		''' <summary>
		''' ユーザー設定変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(
												ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting,
												ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting,
												ByVal oAppOption As CAppOption,
												ByVal IsMonochrome As Boolean
											) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
			' ByRef means a settings object created here is also handed back through the caller's
			' variable. ConvertItem passes the literal Nothing, so it relies only on the return
			' value.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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

				.ColorSend.IsSend = source.ColorSend.IsSend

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
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
					' On monochrome devices, a "BlackOnly" limit on copy, print or print-send
					' becomes "All". For example, EnableCopy2 = "BlackOnly" converts to "All",
					' while any other value, such as "All", is copied unchanged.
					If IsMonochrome Then
						' ｺﾋﾟｰ
						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If
						' ﾌﾟﾘﾝﾄ
						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If
						' 印刷ﾃﾞｰﾀ送信
						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					Else
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If
					' Scan and fax-send limits are copied as they are, whatever the value of
					' IsMonochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
		''' ユーザー用枚数カウンター変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(
												ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter,
												ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
											) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			' Copies the counter type and count into dest, creating dest when the caller passes
			' Nothing, which is how ConvertItem always calls it.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>
		''' ユーザー用サイズカウンター変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(
												ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter,
												ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
											) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
			' Copies the paper size code and count into dest, creating dest when it is Nothing, as
			' it always is when ConvertItem calls this.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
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
