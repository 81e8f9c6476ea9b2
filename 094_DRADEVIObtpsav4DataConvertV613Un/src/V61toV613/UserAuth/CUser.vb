' Converts V61 user records, with their settings, card authentication data and usage counters,
' into V613 objects. CreateCollection builds a new list through ConvertItem, while MoveCollection
' writes into existing destination entries flagged Add or Registered. ConvertItem hands the
' settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, then appends a fixed set of refer-group entries. IsMonochrome decides how
' the colour-related function limits are carried over. With Option Strict On, every narrowing
' conversion in the file must be written out explicitly.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CCommonV61 = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V61toV613.Common.CCommon

Namespace V61toV613.UserAuth
	''' <summary>
	''' Converts user records from the V61 data objects to the V613 ones, either into new objects or
	''' into existing destination items.
	''' </summary>
	Public Class CUser

		''' <summary>
		''' コレクションの作成
		''' </summary>
		Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection

			' The result keeps the input's order and count, and an empty source gives an empty
			' collection.
			Dim o As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo In sourceList
				o.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next

			Return o

		End Function

		''' <summary>
		''' コレクションの作成
		''' </summary>
		''' <returns>コピーした件数</returns>
		''' <remarks>EditFlagがAddとHoldの内容をコピー</remarks>
		Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer

			' Uses the same position-by-position pairing as the track version. Destination slots
			' are entries at or after intStartIndex flagged Add or Registered, and source items
			' are those flagged Appended, Modified or Registered. Example: from index 0, dest
			' flags Registered, another flag, Add give slots {0, 2}. Three qualifying source items
			' then fill dest(0) and dest(2), the third ends the loop, and 2 is returned.
			Dim i As Integer
			Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo

			Dim destListWork As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection

			'EditFlgがAddとHoldのデータのインデックスワーク
			Dim intEditIndex() As Integer = Nothing
			Dim intEditcount As Integer = 0

			Dim intCount As Integer = 0

			'EditFlg判定用
			Dim eField1 As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
			Dim eField2 As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag

			' destListWork refers to the same collection as destList, so writes through it change
			' the caller's items.
			destListWork = destList
			' Nothing is written and 0 is returned when intStartIndex is past the last index.
			If intStartIndex <= destListWork.Count - 1 Then

				'開始位置からEditFlgがAddとHoldのデータのインデックスを取得
				For i = intStartIndex To destListWork.Count - 1
					eField1 = destListWork.Item(i).EditFlag
					Select Case eField1
						Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
							ReDim Preserve intEditIndex(intEditcount)
							intEditIndex(intEditcount) = i
							intEditcount += 1
					End Select
				Next

				If intEditcount > 0 Then

					For Each item As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo In sourceList

						eField2 = item.EditFlag
						Select Case eField2
							Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered

								' Once every slot is used, the remaining qualifying source items
								' are dropped.
								If intCount >= intEditcount Then Exit For
								destItem = destListWork.Item(intEditIndex(intCount))

								' The result is not needed because ConvertItem fills destItem in
								' place.
								ConvertItem(item, destItem, oAppOption, IsMonochrome)

								intCount += 1

						End Select
					Next
				End If
			End If

			' Clearing the local reference leaves destList and its items untouched.
			destListWork = Nothing

			Return intCount

		End Function

		''' <summary>
		'''  アイテムの転送
		''' </summary>
		''' <remarks>高速化のため</remarks>
		Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo

			' Fills dest in place or creates it, then returns it. The order of steps matters:
			' AuthUserSetting is replaced first, so the card data, refer-level and refer-group
			' values written later land on the new setting object. Done the other way round, they
			' would be discarded along with the old object.
			Dim i, c As Integer
			Dim oRL As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo
			End If

			With dest
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

				'認証データ
				'認証データは sourceがカードの場合のみ　IDm以外はdestに書き込み
				If Not (source.UserAuthData Is Nothing) Then
					' When the method is not card authentication, dest.UserAuthData is left as it
					' was, so a reused dest keeps its previous authentication data.
					With dest.UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This value is read from the source settings, not from UserAuthData,
							' and is copied only in the card case.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData	' BT-654
						End If
					End With
				End If

				'認証カウンタ
				If Not (source.AuthCounter Is Nothing) Then
					' Counters are rebuilt from new lists on every call. Without source counters,
					' dest.AuthCounter keeps its earlier value.
					dest.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthCounter()
					With dest.AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						i = 0
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
						' An empty source list leaves the matching destination list empty, because
						' the loop 0 To -1 does not run.
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next
					End With
				End If

				' Refer-level values are copied here because ConvertAuthUserSetting does not copy
				' the refer licence.
				With dest.AuthUserSetting.ReferLicence.ReferLevelSetting

					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With dest.AuthUserSetting.ReferLicence.ReferGroupSetting

					' Twenty entries numbered "1" to "20" as strings are appended on every call,
					' whatever refer-group data the source holds.
					For c = 1 To 20
						oRL = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
						oRL.ReferGroupNo = c.ToString
						.ReferGroupList.Add(oRL)
					Next
				End With

				'デバイス依存しない共通項目
				.EditFlag = CCommonV61.GetEditFlag(source.EditFlag)
				' The counter-clear request is carried over unchanged.
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' 認証ユーザ設定
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting

			' source must not be Nothing, because its members are read without a check. Identity,
			' password, track and limit values are copied into the sub-objects dest already holds,
			' while the refer licence and card data are left for ConvertItem.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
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
					.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
					.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

					' Follows the same monochrome rule as the track settings. On a monochrome
					' device, "BlackOnly" becomes "All" for copy, print and print-send. For
					' example, EnableCopy2 "BlackOnly" is written as "All".
					If IsMonochrome = False Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else

						If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If

						If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If

						If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					End If

					' Scan and fax limits are copied without the monochrome mapping.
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
		''' TypeCounter編集エリア変換
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter

			' Copies the counter type and count, and creates a new object whenever Nothing is
			' passed, as ConvertItem always does.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' SizeClunter編集エリア変換
		''' </summary>
		Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter

			' Copies the size code and count, and creates a new object whenever Nothing is passed,
			' as ConvertItem always does.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
