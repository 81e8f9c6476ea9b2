' Converts V34 user records into V40 user records; each record holds an authentication user
' setting, an optional counter block and an edit flag. CreateCollection builds a new V40 list.
' MoveCollection writes converted users into existing V40 entries chosen by their edit flag and
' returns how many it wrote. ConvertItem does the work for each user: it calls
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, and maps the flag through the
' V34-to-V40 CCommon.GetEditFlag. The aliases below keep the V34 source types apart from the V40
' destination types.
Imports SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports SourceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Imports ConvertCommon = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Common

Namespace V34toV40.UserAuth
	Public Class CUser

		''' <summary>
		''' The result keeps the count and order of sourceList, and each item is converted into a
		''' new V40 object.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As SourceUserAuth.CUserInfoCollection) As DestUserAuth.CUserInfoCollection
			Dim destList As DestUserAuth.CUserInfoCollection = New DestUserAuth.CUserInfoCollection()

			For Each item As SourceUserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(item, Nothing))
			Next

			Return destList

		End Function

		''' <summary>
		''' Writes into existing destList entries rather than adding to the list. The target slots
		''' are the entries from intStartIndex onward flagged Deleted or Modified; they are
		''' collected in index order into intDeleteIndexes and counted by intItemCount. Source users
		''' flagged Modified, Registered or Appended then fill those slots in turn. Example:
		''' destList flags from index 2 are Modified, Appended, Deleted, giving slots {2, 4}. Source
		''' flags Deleted, Registered, Appended, Modified then send the Registered user to entry 2
		''' and the Appended user to entry 4, leave the Modified user unwritten, and return 2.
		''' </summary>
		Public Shared Function MoveCollection(ByVal sourceList As SourceUserAuth.CUserInfoCollection, ByRef destList As DestUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
			Dim intItemCount As Integer
			Dim intDeleteIndexes() As Integer = Nothing
			intDeleteIndexes = Nothing
			intItemCount = 0
			Dim intModifyItemCount As Integer = 0
			With destList

				' Nothing is moved unless intStartIndex is at or below the last index of destList.
				If intStartIndex <= .Count - 1 Then

					For intIndex As Integer = intStartIndex To .Count - 1
						Dim enumFlag As DestCommon.CEnumDefine.EEditFlag
						enumFlag = .Item(intIndex).EditFlag

						Select Case enumFlag
							Case DestCommon.CEnumDefine.EEditFlag.Deleted
								' Both matching flags take the same path: ReDim Preserve extends
								' the index array by one, and the index is stored at the new last
								' position.
								ReDim Preserve intDeleteIndexes(intItemCount)
								intDeleteIndexes(intItemCount) = intIndex
								intItemCount = intItemCount + 1
							Case DestCommon.CEnumDefine.EEditFlag.Modified
								ReDim Preserve intDeleteIndexes(intItemCount)
								intDeleteIndexes(intItemCount) = intIndex
								intItemCount = intItemCount + 1
						End Select
					Next

					'追加、修正されたアイテムがある場合
					If intItemCount > 0 Then

						'変換バッファに詰める
						For Each item As SourceUserAuth.CUserInfo In sourceList
							Dim enumFlag As SourceCommon.CEnumDefine.EEditFlag
							enumFlag = item.EditFlag

							' Each qualifying source item takes the next collected slot. With {2,
							' 5}, the first goes into entry 2 and the second into entry 5. Once
							' every collected slot is used, the remaining qualifying items are not
							' written.
							Select Case enumFlag
								Case SourceCommon.CEnumDefine.EEditFlag.Modified, SourceCommon.CEnumDefine.EEditFlag.Registered, SourceCommon.CEnumDefine.EEditFlag.Appended
									' This bound check protects the read of intDeleteIndexes on
									' the next line.
									If intModifyItemCount >= intItemCount Then Exit For
									' The return value is discarded because ConvertItem fills the
									' given destination entry in place, replacing its
									' AuthUserSetting, its counters when the source has them, and
									' its EditFlag.
									Call ConvertItem(item, .Item(intDeleteIndexes(intModifyItemCount)))
									intModifyItemCount = intModifyItemCount + 1
								Case Else
									'スルー
							End Select

						Next

					End If

				End If

			End With
			' Returns zero when no destination entry qualifies or no source user has a matching
			' flag.
			Return intModifyItemCount

		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new user if dest is
		''' Nothing, and returns it. Because dest is ByVal, a newly created user reaches the caller
		''' only through the return value.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As SourceUserAuth.CUserInfo, ByVal dest As DestUserAuth.CUserInfo) As DestUserAuth.CUserInfo
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DestUserAuth.CUserInfo()
			End If
			With dest
				' AuthUserSetting is replaced by a newly built object on every call, so everything
				' written under it below goes onto that new object.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
				' If the source has no counter block, dest keeps its current AuthCounter.
				If source.AuthCounter IsNot Nothing Then
					.AuthCounter = New DestParameter.CAuthCounter()

					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim intIndex As Integer = 0

						' Each counter list starts empty and receives one converted counter per
						' source counter, in order. The source lists must exist, since their Count
						' is read without a check.
						.TotalCounterList = New DestParameter.CTypeCounterCollection()
						For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
						Next

						.CopyCounterList = New DestParameter.CTypeCounterCollection()
						For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
						Next

						.PrintCounterList = New DestParameter.CTypeCounterCollection()
						For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
						Next

						.ScanFaxCounterList = New DestParameter.CTypeCounterCollection()
						For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
						Next

						.TotalSizeCounterList = New DestParameter.CSizeCounterCollection()
						For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
						Next

					End With
				End If

				' The refer-level values are copied here, after the AuthUserSetting assignment
				' above, because ConvertAuthUserSetting does not set ReferLicence. Copying them
				' before that assignment would write onto the object it replaces.
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					Dim intIndex As Integer
					' Appends twenty group entries whose ReferGroupNo is the loop counter as text,
					' "1" through "20"; their values come only from the counter.
					For intIndex = 1 To 20
						Dim ref As New DestParameter.CUserReferLicenceGroup()
						ref.ReferGroupNo = intIndex.ToString()
						.ReferGroupList.Add(ref)
					Next
				End With
				.EditFlag = ConvertCommon.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With
			Return dest

		End Function

		''' <summary>
		''' Copies the user's identity, track, icon and password fields, then each nested limit
		''' group, onto dest. If dest is Nothing it is created first, and the ByRef parameter passes
		''' the new object back to the caller's variable. source and each of its nested groups must
		''' not be Nothing, and dest's nested groups must already exist, because members are read
		''' and written without checks.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting(ByVal source As SourceParameter.CAuthUserSetting, ByRef dest As DestParameter.CAuthUserSetting) As DestParameter.CAuthUserSetting
			If dest Is Nothing Then
				dest = New DestParameter.CAuthUserSetting()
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

				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
					.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
					.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
				End With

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

				' BoxNumberLimit has two on/limit pairs, IsLimitOn with Limit and LimitOn with
				' LimitValue, and each pair is copied separately.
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
		''' Copies the counter type and count. ConvertItem always passes Nothing, so each of its
		''' calls returns a new counter.
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As SourceParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DestParameter.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest

		End Function

		''' <summary>
		''' Works like ConvertTypeCounter but is keyed by size code instead of counter type.
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As SourceParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DestParameter.CSizeCounter
			End If
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count

			End With
			Return dest

		End Function

	End Class
End Namespace
