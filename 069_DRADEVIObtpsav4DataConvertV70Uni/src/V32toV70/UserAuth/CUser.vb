' Converts user-authentication records from the v3.2 data objects into the v7.0 data objects.
' CreateCollection builds a fresh v7.0 collection by passing each source entry to ConvertItem with
' no destination, while MoveCollection writes flagged source entries over flagged entries already
' in a destination collection. ConvertItem fills one CUserInfo, handing the user settings to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The
' CAppOption passed down is read only in ConvertAuthUserSetting, where it decides how function
' limits become the "2" string settings.
Namespace V32toV70.UserAuth

	Public Class CUser

		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection

			' The result holds one converted entry per source entry, in source order.
			Dim targetList As New v4.DataObjectV70.Device.UserAuth.CUserInfoCollection

			For Each sourceItem As Global.DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
				targetList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
			Next

			Return targetList

		End Function

		''' <summary>
		''' Returns how many destination entries were overwritten. For example, with destination
		''' flags Modified, another flag, OnError and intStartIndex 0, indexes 0 and 2 are
		''' collected; source flags Appended, Deleted, Appended then write the first two sources
		''' into indexes 0 and 2, drop the third, and return 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
			ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection, _
			ByVal intStartIndex As Integer, _
			ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			' Holds the destination indexes to overwrite, grown by one slot per match through
			' ReDim Preserve.
			Dim intUpdateIndexList As Integer() = Nothing
			Dim intUpdateCount As Integer = 0
			Dim intConvertCount As Integer = 0

			' Nothing is scanned unless intStartIndex is at most the last index. When it is beyond
			' the last index, the function returns 0.
			With destList
				' -- 差分変換対象を探す
				If intStartIndex <= .Count - 1 Then

					For index As Integer = intStartIndex To .Count - 1

						' Each destination item must be a v7.0 CUserInfo, or the CType cast
						' throws.
						Select Case CType(.Item(index), v4.DataObjectV70.Device.UserAuth.CUserInfo).EditFlag
							Case v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError	' -- アップデート、読み込みエラーかつ更新
								ReDim Preserve intUpdateIndexList(intUpdateCount)

								intUpdateIndexList(intUpdateCount) = index

								intUpdateCount += 1

						End Select

					Next

					' -- v3項目を差分変換する
					If intUpdateCount > 0 Then

						' The nth source entry flagged NEW, DELETE or READ_ERROR is written into
						' the nth collected destination index. Such source entries beyond the
						' collected indexes are not written.
						For Each sourceItem As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList

							Select Case sourceItem.EditFlag
								Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError

									' Stops once every collected index has been used, so the index
									' array is never read past its end.
									If intConvertCount >= intUpdateCount Then Exit For
									' The existing destination object is filled in place, so the
									' returned reference is not needed here.
									ConvertItem(sourceItem, .Item(intUpdateIndexList(intConvertCount)), oAppOption)

									intConvertCount += 1

							End Select

						Next

					End If

				End If

			End With

			Return intConvertCount

		End Function

		''' <summary>
		''' Returns Nothing for a null source; otherwise it fills the given dest, or a new CUserInfo
		''' when dest is Nothing, and returns it.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV70.Device.UserAuth.CUserInfo

			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New v4.DataObjectV70.Device.UserAuth.CUserInfo
			End If

			With dest

				If source.AuthUserSetting IsNot Nothing Then

					' Passing Nothing makes ConvertAuthUserSetting create a new settings object,
					' which replaces any settings the destination already had.
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				End If

				If source.UserAuthData IsNot Nothing Then

					With .UserAuthData

						' For "BiometricAuth" entries none of these fields are copied, so the
						' destination keeps its existing authentication data and card data.
						If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod

							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
							' Writes into the settings object created above, so it must run after
							' the AuthUserSetting conversion.
							dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
						End If

					End With

				End If

				' When the source has no counters, the destination keeps whatever AuthCounter it
				' already had; otherwise a new one replaces it and all five lists are rebuilt in
				' source order.
				If source.AuthCounter IsNot Nothing Then

					' --AuthCounter作成
					.AuthCounter = New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthCounter

					With .AuthCounter

						' --AuthNo、UserType
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intListindex As Integer = 0

						' --TotalPrintCounterList
						.TotalCounterList = New v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
						' An empty source list gives the range 0 To -1, so the new list stays
						' empty.
						For intListindex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intListindex), Nothing))
						Next

						' --CopyCounterList
						.CopyCounterList = New v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
						For intListindex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intListindex), Nothing))
						Next

						' --PrintCounterList
						.PrintCounterList = New v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection

						For intListindex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intListindex), Nothing))
						Next

						' --ScanFaxCounterList
						.ScanFaxCounterList = New v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection
						For intListindex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intListindex), Nothing))
						Next

						' --TotalSizeCounterList
						.TotalSizeCounterList = New v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection
						For intListindex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intListindex), Nothing))
						Next

					End With

				End If

				' Runs outside the null checks above and reads source.AuthUserSetting directly, so
				' the source settings must be present here.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With

				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim gr As v4.DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing
					' Appends twenty groups whose ReferGroupNo is the text "1" through "20"; no
					' group data is taken from the source.
					For i As Integer = 1 To 20
						gr = New v4.DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
						gr.ReferGroupNo = i.ToString
						.ReferGroupList.Add(gr)
					Next
				End With

				' --EditFlag
				.EditFlag = v4.DataConvertV70.UnityToUnity.V32toV70.Common.CCommon.GetEditFlag(source.EditFlag)

				' -- Counterクリア実行フラグ
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest

		End Function

		''' <summary>
		''' Because dest is ByRef, a settings object created here is also written back to the
		''' caller's variable. Fields are copied one to one apart from the derived SynchronizedTrack
		''' and the "2" function settings.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then
				dest = New v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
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

				' 多対１対応
				.TrackName = source.TrackName

				' IsNullOrEmpty treats a null name like an empty one, so only a non-empty
				' TrackName gives "On".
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

					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					' --BulkFunctionConvertTrueIsColor
					If source.FunctionLimit.IsEnablePrint Then

						' With printing enabled, the option gives "All"; without it, "BlackOnly"
						' is set only when BwPrint.IsPrint is True. When IsPrint is False,
						' EnablePrint2 is not assigned and keeps its prior value.
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnablePrint2 = "All"
						Else
							If source.BwPrint.IsPrint = True Then
								.EnablePrint2 = "BlackOnly"
							End If
						End If

					Else

						' A disabled function always maps to "Off", whatever the option says.
						.EnablePrint2 = "Off"

					End If

					If source.FunctionLimit.IsEnablePrintSend Then

						' Follows the same rule as EnablePrint2, including leaving the value
						' untouched when BwPrint.IsPrint is False.
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnablePrintSend2 = "All"
						Else
							If source.BwPrint.IsPrint = True Then
								.EnablePrintSend2 = "BlackOnly"
							End If
						End If

					Else

						.EnablePrintSend2 = "Off"

					End If

					If source.FunctionLimit.IsEnableScan Then

						' Unlike print, copy and print-send, scan does not check BwPrint.IsPrint,
						' so without the option it is always "BlackOnly".
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If

					Else

						.EnableScan2 = "Off"

					End If

					If source.FunctionLimit.IsEnableCopy Then

						' Follows the same rule as EnablePrint2, so copy also depends on
						' BwPrint.IsPrint when the option is off.
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableCopy2 = "All"
						Else
							If source.BwPrint.IsPrint = True Then
								.EnableCopy2 = "BlackOnly"
							End If
						End If

					Else

						.EnableCopy2 = "Off"

					End If

					If source.FunctionLimit.IsEnableFaxSend Then

						' Like scan, fax send becomes "BlackOnly" without the option, with no
						' BwPrint check.
						If oAppOption.BulkFunctionConvertTrueIsColor Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If

					Else

						.EnableFaxSend2 = "Off"

					End If

				End With

				' The limit values and on/off switches are copied unchanged; nothing checks them
				' here.
				With .TotalPrint

					.Limit = source.TotalPrint.Limit

					.IsLimitOn = source.TotalPrint.IsLimitOn

				End With

				With .BwPrint

					.IsLimitOn = source.BwPrint.IsLimitOn

					.IsPrint = source.BwPrint.IsPrint

					.Limit = source.BwPrint.Limit

				End With

				' --ColorPrint
				With .ColorPrint

					.IsLimitOn = source.ColorPrint.IsLimitOn

					.IsPrint = source.ColorPrint.IsPrint

					.Limit = source.ColorPrint.Limit

				End With

				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
				' each keeps its own source values.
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
		''' Copies the counter type and count into dest, creating it when Nothing; a created object
		''' is also written back through the ByRef parameter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter

			If dest Is Nothing Then
				dest = New v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest

				.CounterType = source.CounterType

				.Count = source.Count

			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the size code and count in the same way as ConvertTypeCounter, creating dest when
		''' it is Nothing.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter

			If dest Is Nothing Then
				dest = New v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest

				.SizeCode = source.SizeCode

				.Count = source.Count

			End With

			Return dest

		End Function

	End Class

End Namespace
