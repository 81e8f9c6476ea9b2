' Converts user-authentication records from the V72 data model into the V52 model.
' CreateCollection builds a fresh V52 collection from every source entry. MoveCollection instead
' writes flagged source entries over existing V52 entries that are flagged Modified or Deleted.
' Both pass each entry through ConvertItem, which calls ConvertAuthUserSetting for the user
' settings and ConvertTypeCounter and ConvertSizeCounter for each counter. The CAppOption value is
' passed down only to decide how the copy, print and print-send function limits are mapped.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV52.UserAuth

	Public Class CUser

		''' <summary>
		''' Each call to ConvertItem gets Nothing as its destination, so every entry becomes a new
		''' V52 object appended in source order; edit flags do not filter entries here, unlike in
		''' MoveCollection.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As _
		  DataObjectV52.Device.UserAuth.CUserInfoCollection

			Dim result As New DataObjectV52.Device.UserAuth.CUserInfoCollection
			For Each item As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
				result.Add(ConvertItem(item, Nothing, oAppOption))
			Next

			Return result

		End Function

		''' <summary>
		''' Overwrites existing destination entries in place and returns how many were overwritten.
		''' Pairing is by position: each source item flagged Add, Modify or Delete takes the next
		''' destination slot flagged Modify or Delete, counting from intStartIndex. Flagged source
		''' items left over once those slots run out are not written.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
		  ByRef destList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

			' targetArray holds the destination indexes that may be overwritten, targetArrayIndex
			' is its length, and targetCounter is how many of them have been used.
			Dim targetArray As Integer() = Nothing
			Dim targetArrayIndex As Integer = 0
			Dim targetCounter As Integer = 0

			' Nothing is overwritten and 0 is returned unless intStartIndex is at or below the last
			' index. For example, with 5 entries the start index must be 4 or less.
			If intStartIndex <= ((destList.Count) - 1) Then
				For intNum As Integer = intStartIndex To ((destList.Count) - 1)
					Select Case destList(intNum).EditFlag
						Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
							' The array grows by one element per match. When no slot qualifies it
							' stays Nothing, targetArrayIndex stays 0, and the overwrite pass
							' below is skipped.
							ReDim Preserve targetArray(targetArrayIndex)
							targetArray(targetArrayIndex) = intNum
							targetArrayIndex += 1
					End Select
				Next

				If targetArrayIndex > 0 Then
					Dim sourceItem As DataObjectV72.Device.UserAuth.CUserInfo
					' Example: a destination of 5 entries with index 1 Modified and index 3
					' Deleted, and a start index of 1, gives targetArray {1, 3}. Source flags
					' Appended, unchanged, Modified, Deleted then write the first item into index
					' 1 and the third into index 3, drop the fourth, and return 2.
					For Each sourceItem In sourceList
						Select Case sourceItem.EditFlag
							Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
								If targetCounter >= targetArrayIndex Then Exit For
								' ConvertItem fills the existing destination object, so its return
								' value is not needed. The entry keeps its position but takes the
								' source's converted edit flag.
								ConvertItem(sourceItem, destList.Item(targetArray(targetCounter)), oAppOption)
								targetCounter += 1
						End Select
					Next
				End If
			End If

			Return targetCounter

		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when it is
		''' Nothing, and returns it.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
		ByVal dest As DataObjectV52.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV52.Device.UserAuth.CUserInfo
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.CUserInfo
			End If

			'ロジックが非常に複雑なため、そのまま移送
			With dest
				' Passing Nothing makes ConvertAuthUserSetting build a new settings object. Any
				' settings already on dest are therefore replaced, not merged, even when
				' MoveCollection supplies an existing entry, and everything written under
				' AuthUserSetting later lands on this new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If Not source.UserAuthData Is Nothing Then
					' dest.UserAuthData must already exist. Card data is copied only when the
					' source method is exactly "CardAuth"; otherwise dest's auth data is left
					' untouched.
					With .UserAuthData
						If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' カードデータに、カード読取設定と同様の値を入れる
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData	'160708
						End If
					End With
				End If

				' All counter lists are rebuilt from scratch, so earlier dest counters are
				' dropped. If source has no AuthCounter, dest keeps its old counters.
				If Not source.AuthCounter Is Nothing Then
					.AuthCounter = New DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim index As Integer = 0
						.TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each source counter list must be non-null. Its counters are converted
						' one by one into new objects, keeping their order.
						For index = 0 To ((source.AuthCounter.TotalCounterList.Count) - 1)
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(index), Nothing))
						Next

						.CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To ((source.AuthCounter.CopyCounterList.Count) - 1)
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(index), Nothing))
						Next

						.PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To ((source.AuthCounter.PrintCounterList.Count) - 1)
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(index), Nothing))
						Next

						.ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
						For index = 0 To ((source.AuthCounter.ScanFaxCounterList.Count) - 1)
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(index), Nothing))
						Next

						.TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
						For index = 0 To ((source.AuthCounter.TotalSizeCounterList.Count) - 1)
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(index), Nothing))
						Next
					End With
				End If

				' 参照可能レベルの情報をV52に設定する
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' This is applied after the new AuthUserSetting is in place, because
					' ConvertAuthUserSetting does not copy ReferLicence itself.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				' 参照可能グループの情報をV52に設定する
				With .AuthUserSetting.ReferLicence.ReferGroupSetting

					Dim referLicenceGroup As DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing
					' Group entries numbered "1" through "20" are appended with only ReferGroupNo
					' set. Nothing is read from the source's group setting, so the V52 list gets
					' these 20 entries on top of whatever the new setting object starts with.
					For i As Integer = 1 To 20
						referLicenceGroup = New DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
						With referLicenceGroup
							.ReferGroupNo = i.ToString		' 参照可能グループ番号
						End With
						.ReferGroupList.Add(referLicenceGroup)
					Next
				End With

				' The V72 edit flag is mapped to the V52 enum by the shared helper rather than
				' assigned directly, since the two enums are different types.
				.EditFlag = UnityToUnity.V72toV52.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' source must not be Nothing. dest is ByRef, so a caller passing a Nothing variable
		''' receives the new object. Scalar fields are copied one by one, while nested objects such
		''' as TotalPrint, FunctionLimit and BoxNumberLimit are filled in place and must already
		''' exist on dest.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
		ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As CAppOption) As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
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
				.TotalPrint.Limit = source.TotalPrint.Limit
				.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
				.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
				.BwPrint.IsPrint = source.BwPrint.IsPrint
				.BwPrint.Limit = source.BwPrint.Limit
				.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
				.ColorPrint.IsPrint = source.ColorPrint.IsPrint
				.ColorPrint.Limit = source.ColorPrint.Limit
				.ColorSend.IsSend = source.ColorSend.IsSend
				' $001 ADD S
				Dim functionLimitDest As DataObjectV52.Device.UserAuth.Parameter.CFunctionLimit = .FunctionLimit
				With source.FunctionLimit
					functionLimitDest.IsEnablePrint = .IsEnablePrint
					functionLimitDest.IsEnableScan = .IsEnableScan
					functionLimitDest.IsEnablePrintSend = .IsEnablePrintSend
					functionLimitDest.IsEnableCopy = .IsEnableCopy
					functionLimitDest.IsEnableFaxSend = .IsEnableFaxSend
					functionLimitDest.IsEnableBox = .IsEnableBox
					functionLimitDest.EnableAddressManualInput = .EnableAddressManualInput
					functionLimitDest.IsEnableScanToUsb = .IsEnableScanToUsb
					functionLimitDest.IsEnableAuthDevice = .IsEnableAuthDevice
					functionLimitDest.IsEnableMobilePrint = .IsEnableMobilePrint
					functionLimitDest.IsEnableUsbRead = .IsEnableUsbRead
					functionLimitDest.IsEnableWebBrowser = .IsEnableWebBrowser
					' Copy, print and print-send limits go through the conversion helper with the
					' app option; the scan and fax-send limits below are copied unchanged.
					functionLimitDest.EnableCopy2 = Common.CCommon.ConvertFunctionLimitV72toV52forPrint(.EnableCopy2, oAppOption)
					functionLimitDest.EnablePrint2 = Common.CCommon.ConvertFunctionLimitV72toV52forPrint(.EnablePrint2, oAppOption)
					functionLimitDest.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV72toV52forPrint(.EnablePrintSend2, oAppOption)
					functionLimitDest.EnableScan2 = .EnableScan2
					functionLimitDest.EnableFaxSend2 = .EnableFaxSend2
				End With
				' $001 ADD E	
				With .BoxNumberLimit
					' Both pairs of box-limit fields are copied, IsLimitOn/Limit and
					' LimitOn/LimitValue, so neither form is lost.
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the counter type and count. dest is created when it is Nothing and, being ByRef,
		''' is handed back to a caller's variable. ConvertItem passes Nothing, so each of its calls
		''' yields a new object.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
		ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
		''' type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
				ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
