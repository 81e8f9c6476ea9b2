' Converts user authentication records from the V512s data objects into the V52 data objects.
' CreateCollection builds a new V52 list by running ConvertItem on every source user.
' MoveCollection instead writes converted users into existing V52 entries that are flagged
' Modified or Deleted. ConvertItem hands the settings block to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through a
' shared common helper. Inside ConvertItem the settings conversion must come first, because the
' card-auth and refer-licence steps write into the settings object it returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DataObjectV512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DataObjectV52 = DRADEVIO.bt.psa.v4.DataObjectV52

Namespace V512stov52.UserAuth

	''' <summary>
	''' 変換クラス
	'''	※V512s → V52
	''' </summary>
	''' <remarks></remarks>
	Public Class CUser

		''' <summary>
		''' Collection作成
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection) As DataObjectV52.Device.UserAuth.CUserInfoCollection

			' Every source item gets a new destination object because Nothing is passed as dest. A
			' Nothing element in sourceList makes ConvertItem return Nothing, and that Nothing is
			' what gets passed to Add.
			Dim collection As New DataObjectV52.Device.UserAuth.CUserInfoCollection()

			For Each source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
				collection.Add(ConvertItem(source, Nothing))
			Next

			Return collection
		End Function

		''' <summary>
		''' Collection転送
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <param name="intStartIndex"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
											  ByRef destList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
											  ByVal intStartIndex As Integer) As Integer

			' Works in two passes. The first records the positions, from intStartIndex onward, of
			' destination items whose edit flag is Modified or Deleted. The second overwrites
			' those positions in order with converted source items flagged Registered, Appended or
			' Modified. The return value is the number of items written, which is never more than
			' the number of recorded positions.
			Dim i As Integer
			Dim index As Integer = 0
			Dim arrTargetIndex As Integer() = Nothing
			Dim count As Integer = 0

			With destList
				' Scanning runs only when intStartIndex is below .Count. Otherwise no item is
				' written and 0 is returned.
				If intStartIndex < .Count Then
					For i = intStartIndex To .Count - 1

						'Edit区分による設定
						Select Case .Item(i).EditFlag
							Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
								' 処理対象

							Case Else
								' 処理対象外
								Continue For
						End Select

						' The array grows by one slot per matching item, so arrTargetIndex stays
						' Nothing when nothing matches; the index > 0 check below keeps the second
						' pass from reading it in that case.
						ReDim Preserve arrTargetIndex(index)

						arrTargetIndex(index) = i
						index += 1
					Next

					If index > 0 Then
						' Example: with dest flags Modified, Registered, Deleted, Modified at
						' positions 1 to 4 and intStartIndex 1, the slots are {1, 3, 4}. Source
						' flags Appended, Deleted, Modified, Registered, Modified then fill
						' dest(1), skip the Deleted item, fill dest(3) and dest(4), and stop with
						' a return value of 3.
						For Each source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
							Select Case source.EditFlag
								Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
									' 処理対象
									If count >= index Then Exit For
									' The existing destination object is updated in place. Its
									' edit flag is replaced by the converted source flag.
									ConvertItem(source, .Item(arrTargetIndex(count)))
									count += 1
								Case Else
									' 処理対象外
							End Select
						Next

					End If
				End If

			End With

			Return count
		End Function

		''' <summary>
		''' 項目単位の処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV52.Device.UserAuth.CUserInfo) As DataObjectV52.Device.UserAuth.CUserInfo
			' A Nothing source returns Nothing and leaves a supplied dest unchanged.
			If source Is Nothing Then Return Nothing

			If dest Is Nothing Then
				dest = New DataObjectV52.Device.UserAuth.CUserInfo
			End If

			With dest
				' The settings object is rebuilt from scratch because Nothing is passed, so values
				' held in an existing dest's settings are replaced. This step has to come before
				' the card data copy below, which writes into the object built here.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
				If Not (source.UserAuthData Is Nothing) Then
					With .UserAuthData
						' Authentication data is copied only for card authentication; any other
						' method leaves the destination's UserAuthData as it was.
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

				' A source without counters leaves dest.AuthCounter untouched. Otherwise a new
				' counter object replaces any existing one, and each of its five lists is rebuilt
				' entry by entry.
				If Not (source.AuthCounter Is Nothing) Then

					'カウンター情報用クラス生成
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0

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

				'CUser.AuthCounterのパラメータをコピー完了

				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim referGeoupNo As Integer
					' The group list receives twenty entries numbered "1" to "20" with only the
					' group number set. Nothing is read from the source's group settings, and the
					' entries are added to whatever the list already holds.
					For referGeoupNo = 1 To 20

						Dim referLicenceGroup As New CUserReferLicenceGroup

						referLicenceGroup.ReferGroupNo = referGeoupNo.ToString

						'Listに追加
						.ReferGroupList.Add(referLicenceGroup)
					Next
				End With

				' The V512s edit flag enum is mapped to the V52 enum by a shared helper rather
				' than assigned directly.
				.EditFlag = UnityToUnity.V512stov52.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		''' 項目単位の処理
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

			' dest is ByRef, so a Nothing variable from the caller also receives the new object,
			' in addition to it being returned.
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
				' SynchronizedTrack is derived, not copied: "On" when a track name is present, and
				' "Off" for Nothing or an empty name.
				If Not String.IsNullOrEmpty(.TrackName) Then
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
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
					.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
					.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
					.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
					.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

					' Print gets a three-way value from the print permissions: "All" if colour
					' printing is allowed, else "BlackOnly" if black-and-white printing is
					' allowed, else "Off". A disabled function is always "Off". For example, print
					' enabled with ColorPrint.IsPrint False and BwPrint.IsPrint True gives
					' "BlackOnly".
					If source.FunctionLimit.IsEnablePrint Then
						.EnablePrint2 = "Off"
						If source.ColorPrint.IsPrint Then
							.EnablePrint2 = "All"
						ElseIf source.BwPrint.IsPrint Then
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If
					' Print-send follows the same rule as print and is based on the print
					' permissions, not on the send flag.
					If source.FunctionLimit.IsEnablePrintSend Then
						.EnablePrintSend2 = "Off"
						If source.ColorPrint.IsPrint Then
							.EnablePrintSend2 = "All"
						ElseIf source.BwPrint.IsPrint Then
							.EnablePrintSend2 = "BlackOnly"
						End If
					Else
						.EnablePrintSend2 = "Off"
					End If
					' Scan and fax use the colour-send flag instead, and once enabled they never
					' become "Off": "All" with colour send, "BlackOnly" without it.
					If source.FunctionLimit.IsEnableScan Then
						If source.ColorSend.IsSend Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If
					' Copy also follows the print rule, so it can be "Off" while enabled if
					' neither print permission is set.
					If source.FunctionLimit.IsEnableCopy Then
						.EnableCopy2 = "Off"
						If source.ColorPrint.IsPrint Then
							.EnableCopy2 = "All"
						ElseIf source.BwPrint.IsPrint Then
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If
					If source.FunctionLimit.IsEnableFaxSend Then
						If source.ColorSend.IsSend Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If
				End With

				' The remaining blocks copy limit and permission values field for field without
				' conversion.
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
		''' 項目単位の処理
		''' (カウンター設定用CTypeCounter型）
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

			' Only the counter type and count are copied. ConvertItem always passes Nothing, so a
			' new object is created for each entry.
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
		''' 項目単位の処理
		''' (カウンター設定用CSizeCounter型）
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
			' Same pattern as the type counter, with the size code taking the place of the counter
			' type.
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
