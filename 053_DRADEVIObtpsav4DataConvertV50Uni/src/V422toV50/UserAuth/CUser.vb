' Converts user-authentication records from V422 data objects into V50 data objects.
' CreateCollection builds a new V50 list with one converted item per source item. MoveCollection
' instead writes V422 users into reusable slots of an existing V50 list. Both rely on ConvertItem
' for each user, which hands the authentication settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The CAppOption is passed down only so
' that enabled functions can become "All" or "BlackOnly"; no state is kept between calls.
Imports DRADEVIO.BT.PSA.v2.Plugin.InterfaceDefine.AppOption
Imports CUserInfoV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo

Namespace V422toV50.UserAuth
Public Class CUser

#Region " Convert Collection "

	''' <summary>
	''' ユーザー情報リストを新規に生成して変換します。
	''' </summary>
	''' <param name="sourceList">変換元</param>
	Public Shared Function CreateCollection( _
	 ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
	 ByVal oAppOption As CAppOption) _
	 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

		Dim 変換先 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection = _
		 New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection()

		' Nothing is passed as the destination, so ConvertItem allocates a fresh V50 item for
		' every source item. The output keeps the source order, and an empty source yields an
		' empty collection.
		For Each sourceListItem As CUserInfoV422 In sourceList
			変換先.Add(ConvertItem(sourceListItem, Nothing, oAppOption))
		Next

		Return 変換先

	End Function


	''' <summary>
	''' ユーザー情報リストを移し変えます。
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <param name="destList">更新先</param>
	''' <param name="intStartIndex">変換先の開始インデックス</param>
	''' <returns>変換件数</returns>
	Public Shared Function MoveCollection( _
	 ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
	 ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
	 ByVal intStartIndex As Integer, _
	 ByVal oAppOption As CAppOption) _
	 As Integer

		Dim intLoop As Integer
		Dim index As Integer
		Dim intConvCount As Integer

		' Collects the destList indexes, from intStartIndex onward, whose items are flagged
		' Deleted or NotRegistered; these are the slots that may be overwritten.
		Dim intArrConvFromIndex() As Integer = Nothing
		intConvCount = 0

		index = 0

		With destList
			' When intStartIndex is past the last item, nothing is scanned or written and 0 is
			' returned.
			If intStartIndex <= .Count - 1 Then
				For intLoop = intStartIndex To .Count - 1
					' The two empty Case branches fall out of the Select to record the index;
					' every other flag skips the item.
					Select Case .Item(intLoop).EditFlag
						Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
						Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
						Case Else
							Continue For
					End Select

					' The array grows by one element per free slot, so intConvCount always equals
					' its length.
					ReDim Preserve intArrConvFromIndex(intConvCount)
					intArrConvFromIndex(intConvCount) = intLoop

					intConvCount += 1
				Next
				If intConvCount > 0 Then
					' Only source items flagged NotRegistered, Modified or Appended are moved,
					' taken in source order.
					For Each sourceItem As CUserInfoV422 In sourceList
						Select Case sourceItem.EditFlag
							Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
							Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
							Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
							Case Else
								Continue For
						End Select

						' Once every free slot is filled, the remaining qualifying source items
						' are not converted.
						If index >= intConvCount Then
							Exit For
						End If
						' ConvertItem fills the existing destination object in place, so its
						' return value is not needed. Example: dest flags [Modified, Deleted,
						' NotRegistered] with intStartIndex 0 give slots [1, 2]. Three qualifying
						' source items then fill slots 1 and 2, and 2 is returned.
						ConvertItem(sourceItem, .Item(intArrConvFromIndex(index)), oAppOption)
						index += 1
					Next
				End If
			End If
		End With

		' Returns the number of items actually written, which can be less than the number of free
		' slots.
		Return index

	End Function

	''' <summary>
	''' ユーザー情報を変換します。
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' <param name="oAppOption">オプション設定</param>
	Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo

		' A Nothing source yields Nothing, and CreateCollection adds that Nothing to its list as
		' is.
		If source Is Nothing Then
			Return Nothing
		End If
		If dest Is Nothing Then
			dest = New DataObjectV50.Device.UserAuth.CUserInfo()
		End If

		Dim intAuthNo As Integer
		Dim intCount As Integer
		Dim UserReferLicenceGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
		With dest

			' AuthUserSetting is always replaced by a newly built object, because Nothing is
			' passed as its destination; this holds even when a MoveCollection slot is reused.
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			If source.UserAuthData IsNot Nothing Then

				With .UserAuthData
					' Only the "CardAuth" method is copied. For any other method, dest's
					' UserAuthData keeps whatever values it already had.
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
				' A new counter object and new lists are created, so counts from a reused
				' destination are discarded rather than appended to.
				.AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType
					intCount = 0
					.TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
					' Each entry gets its own new V50 counter, because Nothing is passed as the
					' destination.
					For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
					Next

					.CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
					For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
					Next

					.PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
					For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
					Next

					.ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
					For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
					Next

					.TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
					For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
					Next

				End With

			End If

			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				' Adds 20 groups whose ReferGroupNo values are the strings "1" to "20"; no source
				' data is read here.
				For intAuthNo = 1 To 20
					UserReferLicenceGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
					UserReferLicenceGroup.ReferGroupNo = intAuthNo.ToString
					.ReferGroupList.Add(UserReferLicenceGroup)
				Next
			End With

			' The V422 edit flag is mapped to its V50 value through Common.CCommon.GetEditFlag.
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest

	End Function

	''' <summary>
	''' ユーザー設定（認証機能ON時）情報を変換します。
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">更新先</param>
	Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

		' dest is ByRef, so a caller that passes a variable receives the new object. ConvertItem
		' passes a literal Nothing and uses only the return value.
		If dest Is Nothing Then
			dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting()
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

			' SynchronizedTrack is derived from the source track name: a non-empty TrackName gives
			' "On", and Nothing or "" gives "Off".
			If String.IsNullOrEmpty(.TrackName) = False Then
				.SynchronizedTrack = "On"
			Else
				.SynchronizedTrack = "Off"
			End If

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

				' A false source flag gives "Off". A true flag gives "All" when
				' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. The first "Off"
				' assignment is always overwritten.
				If source.FunctionLimit.IsEnablePrint = True Then
					.EnablePrint2 = "Off"
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrint2 = "All"
					Else
						.EnablePrint2 = "BlackOnly"
					End If
				Else
					.EnablePrint2 = "Off"
				End If

				If source.FunctionLimit.IsEnablePrintSend = True Then
					.EnablePrintSend2 = "Off"
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnablePrintSend2 = "All"
					Else
						.EnablePrintSend2 = "BlackOnly"
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If

				' Scan uses the same mapping as print, with no preliminary "Off" assignment.
				If source.FunctionLimit.IsEnableScan = True Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If

				If source.FunctionLimit.IsEnableCopy = True Then
					.EnableCopy2 = "Off"
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableCopy2 = "All"
					Else
						.EnableCopy2 = "BlackOnly"
					End If
				Else
					.EnableCopy2 = "Off"
				End If

				' Fax send uses the same mapping as the other functions above.
				If source.FunctionLimit.IsEnableFaxSend = True Then
					If oAppOption.BulkFunctionConvertTrueIsColor Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If
			End With

			' The limit blocks are copied field by field into the sub-objects that dest already
			' holds, so those sub-objects must exist.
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
	''' 種別カウント情報を変換します。
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">更新先</param>
	Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

		' Creates the V50 counter only when none is supplied; otherwise the given object is
		' overwritten. Because dest is ByRef, the caller's variable then refers to it.
		If dest Is Nothing Then
			dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest

	End Function

	''' <summary>
	''' 用紙サイズカウンタ情報を変換します。
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">更新先</param>
	Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

		' Uses the same create-if-Nothing pattern as ConvertTypeCounter, copying the size code and
		' the count.
		If dest Is Nothing Then
			dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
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
