' Converts user-authentication records from the V30 data objects into their V421 equivalents.
' CreateCollection builds a fresh collection by passing each source entry through ConvertItem with
' no destination, while MoveCollection writes into entries that already exist in a destination
' collection. ConvertItem does the work for each record: it copies the user setting through
' ConvertAuthUserSetting, rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter, adds twenty numbered refer groups and maps the edit flag through
' CCommon.GetEditFlag. Each helper creates its destination when given Nothing and otherwise writes
' into the one passed.
Imports V30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports V421UserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports V421Param = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports V30Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports V421Common = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV421.Common

Namespace V30toV421.UserAuth
Public Class CUser

	''' <summary>
	'2012/09/13 ProjectF-10648
	'新DataObjectでのUserInfoCollectionの生成
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As V30UserAuth.CUserInfoCollection) As V421UserAuth.CUserInfoCollection
		' Each source entry becomes a newly created V421 object, so the result shares no objects
		' with any earlier conversion; a Nothing source entry reaches Add as Nothing.
		Dim ret As New V421UserAuth.CUserInfoCollection

		For Each sourceItem As V30UserAuth.CUserInfo In sourceList
			ret.Add(ConvertItem(sourceItem, Nothing))
		Next

		Return ret
	End Function

	''' <summary>
	'2012/09/13 ProjectF-10648
	'既存のDestListを使用する方の関数
	'戻り値 : 更新データ数
	''' </summary>
	''' <param name="sourceList"></param>
	''' <param name="destList">Call by Reference</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As V30UserAuth.CUserInfoCollection _
										  , ByRef destList As V421UserAuth.CUserInfoCollection _
										  , ByVal intStartIndex As Integer) As Integer
		' Works in two passes. The first records which destination entries, from intStartIndex
		' onward, are flagged Appended or Modified. The second copies qualifying source entries
		' into those entries. If intStartIndex is at or past the destination count, or no entry
		' qualifies, nothing changes and 0 is returned.
		Dim i As Integer

		'dest での更新データの index 格納用 Array
		Dim ary_updateIndexOfDest() As Integer = Nothing
		'dest での更新データ数
		Dim updateCount As Integer = 0

		'Conversion Count
		Dim Count As Integer = 0

		With destList
			'更新データの抽出 Destのみ
			If intStartIndex < .Count Then

				' Example: with intStartIndex 2 and five destination entries, where only entries 2
				' and 4 are Appended or Modified, the loop leaves the index array as {2, 4} and
				' updateCount as 2.
				For i = intStartIndex To .Count - 1

					Select Case .Item(i).EditFlag
						Case V421Common.CEnumDefine.EEditFlag.Appended, V421Common.CEnumDefine.EEditFlag.Modified
						Case Else
							Continue For
					End Select

					' The array grows by one slot per match and keeps the earlier indexes. It
					' stays Nothing when nothing matches, which is why the second pass is guarded
					' by updateCount.
					ReDim Preserve ary_updateIndexOfDest(0 To updateCount)

					ary_updateIndexOfDest(updateCount) = i
					updateCount += 1

				Next i

				If updateCount > 0 Then

					For Each sourceItem As V30UserAuth.CUserInfo In sourceList
						Select Case sourceItem.EditFlag
							Case V30Common.CEnumDefine.EEditFlag.Appended, V30Common.CEnumDefine.EEditFlag.Deleted, V30Common.CEnumDefine.EEditFlag.Modified
								' Source entries flagged Add, Delete or Update are paired in order
								' with the collected dest indexes, so the n-th such source entry
								' overwrites the n-th Add/Update dest entry. Source entries
								' beyond the collected indexes are not written.
								If Count >= updateCount Then Exit For
								' ConvertItem is handed the existing destination object and fills
								' it in, so the entry is updated in place inside destList and the
								' returned reference is not needed.
								ConvertItem(sourceItem, .Item(ary_updateIndexOfDest(Count)))
								Count += 1
						End Select
					Next

				Else
					'NO UPDATE DATA

				End If
			End If
		End With

		' The result is the number of destination entries overwritten, never more than
		' updateCount.
		Return Count
	End Function

	''' <summary>
	''' Converts the item.
	''' </summary>
	''' <param name="source">The source.</param>
	''' <param name="dest">The dest.</param>
	''' <returns></returns>
	Public Shared Function ConvertItem(ByVal source As V30UserAuth.CUserInfo, ByVal dest As V421UserAuth.CUserInfo) As V421UserAuth.CUserInfo

		' With no source, the destination is left untouched and the caller receives Nothing.
		If (source Is Nothing) Then Return Nothing

		If (dest Is Nothing) Then
			dest = New V421UserAuth.CUserInfo()
		End If

		With dest
			' Nothing is passed as the target, so the converted setting is a new object that
			' replaces any setting the destination already held instead of being merged into it.
			If (Not (source.AuthUserSetting Is Nothing)) Then
				.AuthUserSetting = _
						 ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
			End If

			'AuthCounter
			If (Not (source.AuthCounter Is Nothing)) Then
				' The counter object and all five of its lists are created anew, so counters that
				' the destination held before are dropped. Each source list must exist, because
				' its Count is read directly.
				.AuthCounter = New V421Param.CAuthCounter()
				With .AuthCounter
					.AuthNo = source.AuthCounter.AuthNo
					.UserType = source.AuthCounter.UserType

					Dim i As Integer = 0

					'TotalCounterList
					.TotalCounterList = New V421Param.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
					Next i

					'CopyCounterList
					.CopyCounterList = New V421Param.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
					Next i

					'PrintCounterList
					.PrintCounterList = New V421Param.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
					Next i

					'ScanFaxCounterList
					.ScanFaxCounterList = New V421Param.CTypeCounterCollection()
					For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
					Next i

					'TotalSizeCounterList
					.TotalSizeCounterList = New V421Param.CSizeCounterCollection()
					For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
					Next i

				End With
			End If

			'ReferLicence
			.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
			.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

			' 20120523 V30対応 - ReferGroup Memory Allocation
			Dim TmpReferGroup As V421Param.CUserReferLicenceGroup

			' Each call appends groups numbered "1" through "20" after whatever the list already
			' holds. They carry only their number and no data from the source.
			For i As Integer = 1 To 20
				TmpReferGroup = New V421Param.CUserReferLicenceGroup
				TmpReferGroup.ReferGroupNo = i.ToString
				.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Add(TmpReferGroup)
			Next
			'end of ReferGroup Memory Allocation

			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			' Only this flag is copied as-is; the edit flag above goes through the common mapping.
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With
		Return dest

	End Function

	''' <summary>
	'2012/09/13 ProjectF-10648
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	Public Shared Function ConvertAuthUserSetting(ByVal source As V30Param.CAuthUserSetting _
												  , ByRef dest As V421Param.CAuthUserSetting) As V421Param.CAuthUserSetting

		' Because dest is ByRef, a newly created setting is also handed back through the caller's
		' variable.
		If (dest Is Nothing) Then
			dest = New V421Param.CAuthUserSetting()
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

			'FunctionLimit
			.FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
			' The nested objects such as FunctionLimit and TotalPrint are written into field by
			' field rather than replaced, so they must already exist on the destination.
			.FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
			.FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
			.FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
			.FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
			.FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox

			'TotalPrint
			.TotalPrint.Limit = source.TotalPrint.Limit
			.TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

			'BwPrint
			.BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
			.BwPrint.IsPrint = source.BwPrint.IsPrint
			.BwPrint.Limit = source.BwPrint.Limit

			'ColorPrint
			.ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
			.ColorPrint.IsPrint = source.ColorPrint.IsPrint
			.ColorPrint.Limit = source.ColorPrint.Limit

			'ColorSend
			.ColorSend.IsSend = source.ColorSend.IsSend

			'BoxNumberLimit
			.BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
			' Both pairs of box-limit fields, IsLimitOn with Limit and LimitOn with LimitValue,
			' are copied unchanged, with no check on how they relate.
			.BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
			.BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
			.BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue

		End With
		Return dest
	End Function

	''' <summary>
	'2012/09/13 ProjectF-10648
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	Public Shared Function ConvertTypeCounter(ByVal source As V30Param.CTypeCounter _
												  , ByRef dest As V421Param.CTypeCounter) As V421Param.CTypeCounter

		' Only the counter type and its count are carried over.
		If (dest Is Nothing) Then
			dest = New V421Param.CTypeCounter()
		End If

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With
		Return dest
	End Function

	''' <summary>
	'2012/09/13 ProjectF-10648
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	Public Shared Function ConvertSizeCounter(ByVal source As V30Param.CSizeCounter _
												  , ByRef dest As V421Param.CSizeCounter) As V421Param.CSizeCounter

		' Only the size code and its count are carried over.
		If (dest Is Nothing) Then
			dest = New V421Param.CSizeCounter()
		End If

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With
		Return dest
	End Function

End Class
End Namespace
