' Converts user-authentication records from the V67 data model into the V71 model.
' CreateCollection builds a new V71 collection with one converted entry per source user.
' MoveCollection instead reuses existing destination entries whose edit flag is 2 or 4, and fills
' them with source users whose edit flag is 0, 1 or 3. Both pass each user to ConvertItem.
' ConvertItem hands the settings to ConvertAuthUserSetting and the counters to ConvertTypeCounter
' and ConvertSizeCounter. IsMonochrome only affects the colour-related function limits in
' ConvertAuthUserSetting.
Imports V67Auth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports V71Auth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V67Common = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports V71Common = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V67toV71.UserAuth
	Public Class CUser
		''' <summary>
		''' Each source item becomes exactly one entry, in source order, so the result has as many
		''' entries as sourceList. Passing Nothing as dest makes ConvertItem build a fresh object,
		''' and a null source item is added as a Nothing entry.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As V67Auth.CUserInfoCollection _
												, ByVal oAppOption As CAppOption _
												, ByVal IsMonochrome As Boolean) As V71Auth.CUserInfoCollection
			Dim destCollection As New V71Auth.CUserInfoCollection()
			For Each item As V67Auth.CUserInfo In sourceList
				destCollection.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
			Next
			Return destCollection
		End Function

		''' <summary>
		''' Overwrites existing destination entries instead of adding new ones, and returns how many
		''' were written. The result is 0 when intStartIndex is past the last index of destList or when
		''' no slot qualifies.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V67Auth.CUserInfoCollection _
												, ByRef destList As V71Auth.CUserInfoCollection _
												, ByVal intStartIndex As Integer _
												, ByVal oAppOption As CAppOption _
												, ByVal IsMonochrome As Boolean) As Integer
			' Holds the destination positions that may be overwritten, grown by one slot per match
			' through ReDim Preserve. It stays Nothing when nothing qualifies.
			Dim editIndexes() As Integer = Nothing
			Dim itemCount As Integer = 0
			Dim index As Integer = 0
			If (intStartIndex <= (destList.Count - 1)) Then
				For i As Integer = intStartIndex To (destList.Count - 1)
					Select Case destList(i).EditFlag
						' Example: destList flags [0, 2, 4, 2] with intStartIndex 1 gives
						' editIndexes {1, 2, 3} and itemCount 3. Entries before intStartIndex are
						' never examined.
						Case CType(2, V71Common.CEnumDefine.EEditFlag), CType(4, V71Common.CEnumDefine.EEditFlag)
							ReDim Preserve editIndexes(itemCount)
							editIndexes(itemCount) = i
							itemCount += 1
						Case Else
							'処理なし
					End Select
				Next

				If itemCount > 0 Then
					For Each item As V67Auth.CUserInfo In sourceList
						Select Case item.EditFlag
							' Source items with any other flag are skipped and do not use up a
							' destination slot.
							Case CType(0, V67Common.CEnumDefine.EEditFlag), CType(1, V67Common.CEnumDefine.EEditFlag), CType(3, V67Common.CEnumDefine.EEditFlag)
								' The existing destination object is filled in place, so the
								' return value is not needed.
								ConvertItem(item, destList(editIndexes(index)), oAppOption, IsMonochrome)
								index += 1
								' Stops once every collected slot has been written, and any
								' remaining source items are ignored.
								If index >= itemCount Then
									Exit For
								End If
							Case Else
								'何もしない
						End Select

					Next

				End If
			End If
			' index counts the slots actually written. For example, with 3 free slots and 2
			' qualifying source items, the result is 2.
			Return index
		End Function


		''' <summary>
		''' Returns Nothing for a null source. Otherwise it fills dest, creating it when Nothing,
		''' and returns it, so callers may either reuse an object or take the new one.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V67Auth.CUserInfo _
											, ByVal dest As V71Auth.CUserInfo _
											, ByVal oAppOption As CAppOption _
											, ByVal IsMonochrome As Boolean) As V71Auth.CUserInfo
			If (source Is Nothing) Then
				Return Nothing
			End If

			If (dest Is Nothing) Then
				dest = New V71Auth.CUserInfo()
			End If

			With dest
				' Passing Nothing means a new setting object is built every call, replacing
				' whatever AuthUserSetting dest already held.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
				'.UserDetailSetting(未定義)

				If (Not source.UserAuthData Is Nothing) Then
					' Writes into the UserAuthData object dest already holds; nothing here creates
					' it.
					With .UserAuthData
						' Only card authentication data is carried over. For any other method,
						' dest.UserAuthData is left as it was.
						If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' This must follow the AuthUserSetting assignment above, or the card
							' data would land on an object that is then replaced.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If
					End With
				End If

				'カウンタ情報の変換
				If (Not source.AuthCounter Is Nothing) Then
					' A new counter object is built each call, so the counter lists are rebuilt
					' rather than merged with existing ones.
					.AuthCounter = New V71Auth.Parameter.CAuthCounter()
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType
						Dim counterLoop As Integer = 0
						.TotalCounterList = New V71Auth.Parameter.CTypeCounterCollection()
						' An empty source list gives an empty destination list, because For 0 To
						' -1 runs zero times.
						For counterLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(counterLoop), Nothing))
						Next

						.CopyCounterList = New V71Auth.Parameter.CTypeCounterCollection()
						For counterLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(counterLoop), Nothing))
						Next

						.PrintCounterList = New V71Auth.Parameter.CTypeCounterCollection()
						For counterLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(counterLoop), Nothing))
						Next

						.ScanFaxCounterList = New V71Auth.Parameter.CTypeCounterCollection()
						For counterLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counterLoop), Nothing))
						Next

						.TotalSizeCounterList = New V71Auth.Parameter.CSizeCounterCollection()
						For counterLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counterLoop), Nothing))
						Next

					End With

					'利用者権限レベルの変換
					With .AuthUserSetting.ReferLicence.ReferLevelSetting
						' This and the group setup below sit inside the AuthCounter check, so they
						' run only when source.AuthCounter is set.
						.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
						.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
					End With

					With .AuthUserSetting.ReferLicence.ReferGroupSetting
						' Appends groups numbered "1" through "20", with only ReferGroupNo set, to
						' the list in the freshly converted AuthUserSetting.
						For groupCounter As Integer = 1 To 20
							Dim addObj As New V71Auth.Parameter.CUserReferLicenceGroup()
							addObj.ReferGroupNo = groupCounter.ToString
							.ReferGroupList.Add(addObj)
						Next
					End With
				End If

				' The edit flag is mapped through GetEditFlag rather than copied across.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With
			Return dest
		End Function

		''' <summary>
		''' dest is ByRef, so when Nothing is passed in, the caller's variable also receives the new
		''' object. Nested objects such as TotalPrint and FunctionLimit are written in place on
		''' dest.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As V67Auth.Parameter.CAuthUserSetting _
														, ByRef dest As V71Auth.Parameter.CAuthUserSetting _
														, ByVal oAppOption As CAppOption _
														, ByVal IsMonochrome As Boolean) As V71Auth.Parameter.CAuthUserSetting
			If (dest Is Nothing) Then
				dest = New V71Auth.Parameter.CAuthUserSetting()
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

				'トータルプリントリミット
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				'白黒プリントリミット
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				'カラープリントリミット
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'カラー送信リミット
				.ColorSend.IsSend = source.ColorSend.IsSend

				'機能制限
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

					' Colour devices copy the three values unchanged. On monochrome devices
					' "BlackOnly" becomes "All" and every other value passes through, e.g.
					' "BlackOnly" → "All", "None" → "None".
					If Not IsMonochrome Then
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					Else
						'白黒の場合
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

					' Scan and fax-send limits are copied as they are, whatever the value of
					' IsMonochrome.
					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				'ボックスリミット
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
		''' Copies the counter type and count. The ByRef dest is created when Nothing, and the
		''' caller's variable then points at it.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As V67Auth.Parameter.CTypeCounter _
													, ByRef dest As V71Auth.Parameter.CTypeCounter) As V71Auth.Parameter.CTypeCounter
			If (dest Is Nothing) Then
				dest = New V71Auth.Parameter.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

		''' <summary>
		''' Copies the size code and count in the same way as ConvertTypeCounter.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As V67Auth.Parameter.CSizeCounter _
													, ByRef dest As V71Auth.Parameter.CSizeCounter) As V71Auth.Parameter.CSizeCounter
			If (dest Is Nothing) Then
				dest = New V71Auth.Parameter.CSizeCounter()
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

	End Class

End Namespace
