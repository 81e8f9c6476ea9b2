' Converts user-authentication records from the V511s data objects into the V612 data objects.
' CreateCollection builds a new destination list by converting every source record, while
' MoveCollection writes source records into existing destination entries that are marked as
' edited. ConvertItem does the per-record work and hands the settings, type counters and size
' counters to ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter
' creates its destination object when it is given Nothing and returns the filled object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter


Namespace V511stoV612.UserAuth
Public Class CUser

#Region "Collection"

	''' <summary>
	''' 機器情報コレクション作成
	''' </summary>
	''' <param name="sourceList">変換元コレクション</param>
	''' <returns>変換先オブジェクト</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
		' The result has one entry per source record, in source order.
		Dim destList As New CUserInfoCollection

		For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
			' Nothing is passed as the destination, so ConvertItem creates a new CUserInfo for
			' each record; a Nothing element in sourceList adds Nothing to the result.
			destList.Add(ConvertItem(source, Nothing, oAppOption))
		Next

		Return destList
	End Function

	''' <summary>
	''' 機器情報コレクションデータコピー
	''' </summary>
	''' <param name="sourceList">コピー元のデータソースコレクションオブジェクト(変更値)</param>
	''' <param name="destList">コピー先のデータソースコレクションオブジェクト(基準値)</param>
	''' <param name="intStartIndex">初期化を開始するデータソースのインデックス</param>
	''' <returns>変換した要素数</returns>
	''' <remarks>
	''' sourceList と destList で同じ番号の要素は、操作パネル上の同じデータ項目を指すこと。
	''' </remarks>
	Public Overloads Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
	 ByRef destList As CUserInfoCollection, intStartIndex As Integer, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
		Dim i As Integer
		' Holds the destination indices, from intStartIndex onward, whose EditFlag is Modified or
		' Appended; iArrayCount is the number of indices collected so far.
		Dim iArray As Integer() = Nothing
		Dim iArrayCount As Integer
		Dim iCount As Integer

		iArrayCount = 0
		iCount = 0

		With destList
			' Returns 0 and changes nothing when intStartIndex is past the last index.
			If intStartIndex <= .Count - 1 Then
				'データソースの編集済み要素のインデックスを列挙してiArrayに保持する
				For i = intStartIndex To .Count - 1

					Select Case .Item(i).EditFlag
						Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
						 DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
						'処理対象

					Case Else
						'処理対象外
						Continue For

					End Select

					' The array grows by one slot for each qualifying index, so it ends up with
					' exactly iArrayCount entries.
					ReDim Preserve iArray(iArrayCount)
					iArray(iArrayCount) = i

					iArrayCount = iArrayCount + 1
				Next

				'編集済み要素が一つでもある時
				If iArrayCount > 0 Then

					' The n-th source record flagged Registered, Modified or Appended goes to
					' destination index iArray(n); other source records are skipped and use no
					' slot. Example: with destination flags Registered, Modified, Appended,
					' Modified and intStartIndex 1, iArray is {1, 2, 3}, so the first three
					' qualifying source records fill indices 1 to 3.
					For Each source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo In sourceList
						Select Case source.EditFlag
							Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
								DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
								DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended

								' Stops once every collected slot is filled; if there are fewer
								' qualifying sources than slots, the remaining slots keep their
								' values and the returned count is smaller than iArrayCount.
								If iCount >= iArrayCount Then
									Exit For
								End If
								' ConvertItem writes into the existing destination object, so its
								' return value is not needed; the entry's EditFlag is also
								' overwritten from the source flag.
								ConvertItem(source, .Item(iArray(iCount)), oAppOption)
								'iArrayの配列分だけ设(iCount)をインクリメント
								iCount = iCount + 1
						End Select
					Next

				End If
			End If

		End With

		Return iCount
	End Function

#End Region

#Region "Item"

	''' <summary>
	''' 機器情報プロパティコピー
	''' </summary>
	''' <param name="source">変換対象</param>
	''' <param name="dest">変換済み</param>
	''' <returns>変換済み</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo, dest As CUserInfo, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

		' A Nothing source returns Nothing and leaves dest untouched.
		If source Is Nothing Then
			Return Nothing
		End If
		If dest Is Nothing Then
			dest = New CUserInfo
		End If

		Dim i As Integer
		Dim j As Integer

		With dest

			'認証ユーザー情報
			.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

			'操作パネル情報
			If source.UserAuthData IsNot Nothing Then

				With .UserAuthData

					' Panel data is copied only for the "CardAuth" method; for any other value,
					' dest.UserAuthData keeps its current contents.
					Select Case source.UserAuthData.DeviceAuthMethod

						Case "CardAuth"

							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This must come after the AuthUserSetting replacement above;
							' otherwise the card data would be lost when that object is replaced.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

					End Select

				End With

			End If

			'カウンタ情報
			If source.AuthCounter IsNot Nothing Then
			  ' A new counter object replaces any existing one, and each list below is rebuilt
			  ' from scratch from the matching source list.
			  .AuthCounter = New CAuthCounter
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					i = 0
					.TotalCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
					Next

					.CopyCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
					Next

					.PrintCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
					Next

					.ScanFaxCounterList = New CTypeCounterCollection
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
					Next

					.TotalSizeCounterList = New CSizeCounterCollection
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
					Next

				End With
			End If

			'参照権限
			With .AuthUserSetting.ReferLicence.ReferLevelSetting
				' The reference level is copied onto the AuthUserSetting that was newly created
				' above.
				.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
				.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
			End With

			'参照権限(group)
			With .AuthUserSetting.ReferLicence.ReferGroupSetting
				' Adds twenty group entries numbered "1" to "20" to the new setting's group list;
				' no group data is read from the source.
				For j = 1 To 20
					Dim referGroup As New CUserReferLicenceGroup
					referGroup.ReferGroupNo = j.ToString
					.ReferGroupList.Add(referGroup)
				Next
			End With

			' The V511s edit flag is mapped to its V612 value through CCommon.GetEditFlag.
			.EditFlag = DataConvertV612.UnityToUnity.V511stoV612.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With

		Return dest
	End Function

	Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
		' Because dest is ByRef, a caller that passes a Nothing variable gets the newly created
		' object back in that variable.
		If dest Is Nothing Then
			dest = New CAuthUserSetting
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
			' SynchronizedTrack is "On" when the copied TrackName is non-empty and "Off" when it
			' is empty or Nothing.
			If String.IsNullOrEmpty(.TrackName) = False Then
				.SynchronizedTrack = "On"
			Else
				.SynchronizedTrack = "Off"
			End If

			'機能制限
			With .FunctionLimit
				.IsEnablePrint = source.FunctionLimit.IsEnablePrint
				.IsEnableScan = source.FunctionLimit.IsEnableScan
				.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
				.IsEnableCopy = source.FunctionLimit.IsEnableCopy
				.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
				.IsEnableBox = source.FunctionLimit.IsEnableBox
				.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
				.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
				.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
				.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
				.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

				' Print, print-send and copy use the same rule: when the function is disabled the
				' result is "Off"; otherwise it is "All" if color printing is allowed, then
				' "BlackOnly" if black-and-white printing is allowed, else "Off". Example:
				' IsEnablePrint True, ColorPrint.IsPrint False, BwPrint.IsPrint True gives
				' "BlackOnly".
				If source.FunctionLimit.IsEnablePrint = True Then
					.EnablePrint2 = "Off"
					If source.ColorPrint.IsPrint = True Then
						.EnablePrint2 = "All"
					Else
						If source.BwPrint.IsPrint = True Then
							.EnablePrint2 = "BlackOnly"
						End If
					End If
				Else
					.EnablePrint2 = "Off"
				End If

				If source.FunctionLimit.IsEnablePrintSend = True Then
					.EnablePrintSend2 = "Off"
					If source.ColorPrint.IsPrint = True Then
						.EnablePrintSend2 = "All"
					Else
						If source.BwPrint.IsPrint = True Then
							.EnablePrintSend2 = "BlackOnly"
						End If
					End If
				Else
					.EnablePrintSend2 = "Off"
				End If

				' Scan and fax send follow a different rule that looks only at ColorSend.IsSend,
				' so an enabled function is never "Off": it is "All" when color send is allowed
				' and "BlackOnly" otherwise.
				If source.FunctionLimit.IsEnableScan = True Then
					If source.ColorSend.IsSend = True Then
						.EnableScan2 = "All"
					Else
						.EnableScan2 = "BlackOnly"
					End If
				Else
					.EnableScan2 = "Off"
				End If

				If source.FunctionLimit.IsEnableCopy = True Then
					.EnableCopy2 = "Off"
					If source.ColorPrint.IsPrint = True Then
						.EnableCopy2 = "All"
					Else
						If source.BwPrint.IsPrint = True Then
							.EnableCopy2 = "BlackOnly"
						End If
					End If
				Else
					.EnableCopy2 = "Off"
				End If

				If source.FunctionLimit.IsEnableFaxSend = True Then
					If source.ColorSend.IsSend = True Then
						.EnableFaxSend2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
					End If
				Else
					.EnableFaxSend2 = "Off"
				End If
			End With

			'合計印刷枚数
			With .TotalPrint
				' The limit values are copied as they are, with no checking of range.
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With

			'モノクロ印刷
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With

			'カラー印刷
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With

			'カラー送信
			With .ColorSend
				.IsSend = source.ColorSend.IsSend
			End With

			'ボックス
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With
		End With

		Return dest
  End Function

	''' <summary>カウンタ情報代入</summary>
	Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
		' Only the counter type and the count are copied; a destination that is passed in is
		' overwritten in place.
		If dest Is Nothing Then
			dest = New CTypeCounter
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest
	End Function

	''' <summary>カウンタ情報代入</summary>
	Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
		' Works like ConvertTypeCounter but copies the paper size code instead of the counter
		' type.
		If dest Is Nothing Then
			dest = New CSizeCounter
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
