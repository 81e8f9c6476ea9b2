' Converts user authentication records from the V521 data model into the V66 model. It can build a
' new collection, or it can overwrite existing V66 entries in place. CreateCollection and
' MoveCollection both pass each source record through ConvertItem, which creates or fills the
' destination user. ConvertItem hands the settings block to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The monochrome flag is passed down
' the chain but only changes how three colour-mode values are mapped. Every method is Shared and
' works only on its arguments, so no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V521UserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports V66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common


Namespace V521toV66.UserAuth
	Public Class CUser

		''' <summary>
		''' Produces one destination entry per source entry, in source order. A Nothing source entry
		''' adds Nothing to the list, because ConvertItem returns Nothing for it. Passing Nothing as
		''' dest makes ConvertItem allocate a new CUserInfo for each entry.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As V521UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption _
												, ByVal IsMonochrome As Boolean) As CUserInfoCollection

			Dim destList As New CUserInfoCollection()

			For Each Item As V521UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(Item, Nothing, oAppOption, IsMonochrome))
			Next

			Return destList
		End Function

		''' <summary>
		''' Overwrites existing entries in place and returns how many were overwritten. Nothing is
		''' done unless intStartIndex is below destList.Count.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As V521UserAuth.CUserInfoCollection _
											   , ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer _
											   , ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer


			Dim i As Integer
			Dim intIndex() As Integer = Nothing
			Dim intIndexCount As Integer = 0
			Dim intCount As Integer = 0

			If (intStartIndex <= destList.Count - 1) Then
				'<-- 1.変換元の先頭から数えて、変換先に対応する項目が"M"、"D"の添字を抽出
				For i = intStartIndex To destList.Count - 1

					' Collects the indexes, from intStartIndex onward, of destination entries
					' flagged Modified or Deleted; these become the slots that source records may
					' overwrite. For example, with start 1 and only entries 2 and 4 flagged that
					' way, intIndex ends as {2, 4}.
					Select Case destList.Item(i).EditFlag
						Case V66Common.CEnumDefine.EEditFlag.Modified, V66Common.CEnumDefine.EEditFlag.Deleted
							' The array grows by one element for each match. If nothing matches it
							' stays Nothing, which is why the conversion step first checks
							' intIndexCount.
							ReDim Preserve intIndex(intIndexCount)
							intIndex(intIndexCount) = i
							intIndexCount = intIndexCount + 1

					End Select

				Next

				'<-- 2.変換元のレコードの内「M」、「D」、「N」であった場合、変換する
				If intIndexCount > 0 Then

					For Each Item As V521UserAuth.CUserInfo In sourceList
						' Only source records flagged Registered, Modified or Appended use up a
						' slot; records with any other flag are skipped. Slots are filled in index
						' order, and the loop stops once they run out. The return value is
						' therefore the smaller of the number of eligible records and the number
						' of slots: three eligible records and two slots write two entries and
						' return 2.
						Select Case Item.EditFlag
							Case V521Common.CEnumDefine.EEditFlag.Registered, _
								 V521Common.CEnumDefine.EEditFlag.Modified, V521Common.CEnumDefine.EEditFlag.Appended

								If intCount >= intIndexCount Then Exit For
								' The existing destination object is filled in place, so the
								' returned reference is not needed. Its EditFlag is overwritten
								' with the flag mapped from the source record.
								ConvertItem(Item, destList.Item(intIndex(intCount)), oAppOption, IsMonochrome)
								intCount = intCount + 1

						End Select
					Next
				End If

			End If

			Return intCount
		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source. Otherwise it fills the given dest, or a new
		''' CUserInfo when dest is Nothing, and returns it.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V521UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
			If (source Is Nothing) Then
				Return Nothing

			Else
				If (dest Is Nothing) Then

					dest = New CUserInfo()
				End If

				' AuthUserSetting is always replaced by a newly built object, even when an
				' existing dest was passed in, because Nothing is given to ConvertAuthUserSetting
				' as its target.
				With dest
					' AuthUserSetting
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
					' UserAuthData
					If Not source.UserAuthData Is Nothing Then
						With .UserAuthData
							' Authentication data is copied only when the method equals
							' "CardAuth". In every other case dest.UserAuthData keeps whatever it
							' already held.
							If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

								.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
								.AuthNo = source.UserAuthData.AuthNo
								.AuthDataSize = source.UserAuthData.AuthDataSize
								.AuthData = source.UserAuthData.AuthData
								.CardType = source.UserAuthData.CardType
								' This line names dest explicitly because inside the inner With
								' the leading dot refers to UserAuthData. Card data on the
								' settings is copied only in the card case.
								dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
							End If

						End With
					End If

					If Not source.AuthCounter Is Nothing Then
						' Builds a fresh counter object each time. Each of the five lists is
						' rebuilt entry by entry into new collections, so the destination shares
						' no counter objects with the source. Every source list must exist,
						' because its Count is read directly.
						.AuthCounter = New Parameter.CAuthCounter()
						With .AuthCounter
							.AuthNo = source.AuthCounter.AuthNo
							.UserType = source.AuthCounter.UserType

							Dim i As Integer = 0

							' 2014/08/11 MI-3210 Code Add Start

							.TotalCounterList = New CTypeCounterCollection()
							For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
								.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
							Next

							.CopyCounterList = New CTypeCounterCollection()
							For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
								.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
							Next

							.PrintCounterList = New CTypeCounterCollection()
							For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
								.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
							Next

							.ScanFaxCounterList = New CTypeCounterCollection()
							For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
								.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
							Next

							.TotalSizeCounterList = New CSizeCounterCollection()
							For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
								.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
							Next

							' 2014/08/11 MI-3210 Code Add End

						End With
					End If

					'IsEnableReferLevel、ReferLevel はDefaultを設定する必要があるため個別設定 mod start
					With .AuthUserSetting.ReferLicence.ReferLevelSetting
						' Only the enable flag and the level are taken from the source. This reads
						' source.AuthUserSetting.ReferLicence without a Nothing check.
						.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
						.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
					End With
					With .AuthUserSetting.ReferLicence.ReferGroupSetting
						Dim intloop As Integer
						' Appends twenty groups numbered "1" through "20" as strings. No group
						' settings are read from the source.
						For intloop = 1 To 20
							Dim tmp As New CUserReferLicenceGroup
							tmp.ReferGroupNo = intloop.ToString
							.ReferGroupList.Add(tmp)
						Next
					End With
					'IsEnableReferLevel、ReferLevel はDefaultを設定する必要があるため個別設定 mod end

					.EditFlag = v4.DataConvertV66.UnityToUnity.V521toV66.Common.CCommon.GetEditFlag(source.EditFlag)
					.IsExecuteCounterClear = source.IsExecuteCounterClear
				End With

				Return dest
			End If
		End Function

		''' <summary>
		''' dest is ByRef, so an object created here also replaces the caller's variable. source is
		''' read without a Nothing check, and dest must already hold its nested parts
		''' (FunctionLimit, TotalPrint and so on), since they are assigned into rather than created.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As V521UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting

			If dest Is Nothing Then
				dest = New CAuthUserSetting
			End If

			With dest

				' 認証系項目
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
				.SynchronizedTrack = source.SynchronizedTrack

				' 機能制限 2014/08/04 MI-2964 Code Modify Start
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

					' On monochrome devices a "BlackOnly" value is widened to "All" for copy,
					' print and print-send. For example, EnableCopy2 "BlackOnly" becomes "All",
					' while any other value passes through unchanged. The scan and fax-send values
					' are never remapped.
					If (IsMonochrome = True) Then
						'ﾓﾉｸﾛ時、BlackOnlyなら、All
						If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then ' Modify - 20150729 - #TMSLib_LIB-1137
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = source.FunctionLimit.EnableCopy2
						End If

						If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then ' Modify - 20150729 - #TMSLib_LIB-1137
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = source.FunctionLimit.EnablePrint2
						End If

						If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then ' Modify - 20150729 - #TMSLib_LIB-1137
							.EnablePrintSend2 = "All"
						Else
							.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
						End If
					Else
						.EnableCopy2 = source.FunctionLimit.EnableCopy2
						.EnablePrint2 = source.FunctionLimit.EnablePrint2
						.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
					End If

					.EnableScan2 = source.FunctionLimit.EnableScan2
					.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
				End With

				' ジョブ毎制限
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

				' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they are,
				' without any check that they agree.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					'Add 20150624 Except_#TMSLib_LIB-1110
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the counter type and count. When dest is Nothing, a new object is created and
		''' also written back through the ByRef parameter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As V521UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

			If dest Is Nothing Then
				dest = New CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the size code and count. As with type counters, a Nothing dest is replaced by a
		''' new object that the caller also receives.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As V521UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

			If dest Is Nothing Then
				dest = New CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function
	End Class
End Namespace
