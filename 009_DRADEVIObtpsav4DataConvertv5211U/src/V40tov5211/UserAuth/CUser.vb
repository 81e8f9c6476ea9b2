' Converts user-authentication records from the V40 data objects into the V5211 data objects.
' CreateCollection builds a new collection with one converted item per source item, while
' MoveCollection writes converted source items into existing destination items that are flagged
' Appended or Modified, pairing the two lists in order. ConvertItem does the per-user copy and
' hands the setting and counter parts to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. Each converter creates its destination when given Nothing and returns it.
' The CAppOption flag decides how the boolean function limits become string limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V40tov5211.UserAuth
	Public Class CUser

		''' <summary>
		''' CreateCollection
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
			Dim listCol As New CUserInfoCollection
			For Each source As DataObjectV40.Device.UserAuth.CUserInfo In sourceList
				' Passing Nothing as dest makes ConvertItem create a fresh item for each source
				' entry, so no destination object is shared between entries.
				listCol.Add(ConvertItem(source, Nothing, oAppOption))
			Next
			Return listCol

		End Function

		''' <summary>
		''' MoveCollection
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
																					ByRef destList As CUserInfoCollection, _
																					ByVal intStartIndex As Integer, _
																					ByVal oAppOption As CAppOption) As Integer

			Dim i As Integer
			Dim intNum As Integer = 0
			Dim intCount As Integer = 0
			Dim intArrayIndex() As Integer = Nothing
			Dim source As DataObjectV40.Device.UserAuth.CUserInfo
			With destList
				' Nothing is moved when intStartIndex is past the last index of destList,
				' and the function then returns 0.
				If intStartIndex <= .Count - 1 Then
					' The first pass collects the indexes of destination slots to overwrite. For
					' example, with Count 5, a start of 2 and flags Appended, Registered and
					' Modified at indexes 2 to 4, intArrayIndex becomes {2, 4} and intNum becomes
					' 2.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
							Case Else
								Continue For
						End Select
						' The array grows by one slot for each matching item, so it stays Nothing
						' if none match, and the intNum check below then skips the second pass.
						ReDim Preserve intArrayIndex(intNum)
						intArrayIndex(intNum) = i
						intNum += 1
					Next
					If intNum > 0 Then
						' The second pass converts source items flagged Registered, Appended or
						' Modified into the collected slots in order. Source items with other
						' flags are skipped without using a slot, and the loop stops once every
						' slot is filled.
						For Each source In sourceList
							Select Case source.EditFlag
								Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
									If intCount >= intNum Then
										Exit For
									End If
									' The existing destination item is passed in, so ConvertItem
									' writes into it in place and the returned reference can be
									' ignored.
									ConvertItem(source, .Item(intArrayIndex(intCount)), oAppOption)
									intCount += 1
								Case Else
							End Select
						Next
					End If
				End If
			End With
			' The count of items overwritten is at most intNum and at most the number of
			' qualifying source items.
			Return intCount

		End Function

		''' <summary>
		''' ConvertItem
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CUserInfo, _
																ByVal dest As CUserInfo, _
																ByVal oAppOption As CAppOption) As CUserInfo
			' A Nothing source returns Nothing without creating or changing any destination.
			If source Is Nothing Then
				Return Nothing
			End If
			If dest Is Nothing Then
				dest = New CUserInfo()
			End If

			With dest

				If Not source.AuthUserSetting Is Nothing Then
					' Passing Nothing builds a new setting object, so any setting already on dest
					' is replaced rather than updated.
					.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
				End If
				If Not source.UserAuthData Is Nothing Then
					' UserAuthData is written into dest's existing object. For the "BiometricAuth"
					' method none of the five fields are copied, so dest keeps whatever values it
					' already had.
					With .UserAuthData
						If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
							.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
							.AuthNo = source.UserAuthData.AuthNo
							.AuthDataSize = source.UserAuthData.AuthDataSize
							.AuthData = source.UserAuthData.AuthData
							.CardType = source.UserAuthData.CardType
						End If
					End With
				End If
				If Not source.AuthCounter Is Nothing Then
					' The counter object and all five of its lists are rebuilt from the source
					' entry by entry, so no counters from an earlier dest survive.
					.AuthCounter = New CAuthCounter
					With .AuthCounter
						Dim intCount As Integer
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						intCount = 0
						.TotalCounterList = New Parameter.CTypeCounterCollection()
						For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
						Next intCount

						.CopyCounterList = New Parameter.CTypeCounterCollection()
						For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
						Next intCount

						.PrintCounterList = New Parameter.CTypeCounterCollection()
						For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
						Next intCount

						.ScanFaxCounterList = New Parameter.CTypeCounterCollection()
						For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
						Next intCount

						.TotalSizeCounterList = New Parameter.CSizeCounterCollection()
						For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
						Next intCount

					End With

				End If

				' The edit flag and the counter-clear flag are copied even when the sub-objects
				' above were Nothing in the source.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' ConvertAuthUserSetting
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
																 ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting

			' dest is ByRef, so a newly created object is also handed back through the caller's
			' variable.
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
				'5.2.1.1 NEWSTRUCT VERSION UP Proc Start
				.TrackName = source.TrackName
				'5.2.1.1 NEWSTRUCT VERSION UP Proc End
				.IconID = source.IconID
				' SynchronizedTrack is derived from the copied TrackName: any non-empty name gives
				' "On", while Nothing or an empty name gives "Off".
				If (Not String.IsNullOrEmpty(.TrackName)) Then
					.SynchronizedTrack = "On"
				Else
					.SynchronizedTrack = "Off"
				End If
				' FunctionLimit is filled into dest's existing object. IsEnablePrintSend and
				' IsEnableScanToUsb are copied only as booleans, while the other four limits also
				' get a string form below.
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

					' A False limit maps to "Off". A True limit maps to "All" when
					' BulkFunctionConvertTrueIsColor is set and to "BlackOnly" otherwise, so print
					' True with the option off gives "BlackOnly". Scan, copy and fax send follow
					' the same rule.
					If (source.FunctionLimit.IsEnablePrint = True) Then
						If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
							.EnablePrint2 = "All"
						Else
							.EnablePrint2 = "BlackOnly"
						End If
					Else
						.EnablePrint2 = "Off"
					End If

					If (source.FunctionLimit.IsEnableScan = True) Then
						If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
							.EnableScan2 = "All"
						Else
							.EnableScan2 = "BlackOnly"
						End If
					Else
						.EnableScan2 = "Off"
					End If

					If (source.FunctionLimit.IsEnableCopy = True) Then
						If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
							.EnableCopy2 = "All"
						Else
							.EnableCopy2 = "BlackOnly"
						End If
					Else
						.EnableCopy2 = "Off"
					End If

					If (source.FunctionLimit.IsEnableFaxSend = True) Then
						If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
							.EnableFaxSend2 = "All"
						Else
							.EnableFaxSend2 = "BlackOnly"
						End If
					Else
						.EnableFaxSend2 = "Off"
					End If
				End With
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
			End With

			Return dest

		End Function

		''' <summary>
		''' ConvertTypeCounter
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
																ByRef dest As CTypeCounter) As CTypeCounter

			' A passed-in counter is reused, otherwise a new one is created. Either way
			' CounterType and Count are overwritten from the source.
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
		''' ConvertSizeCounter
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
																ByRef dest As CSizeCounter) As CSizeCounter

			' This follows the same reuse-or-create rule as ConvertTypeCounter, copying SizeCode
			' and Count instead.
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
