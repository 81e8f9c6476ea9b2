' Converts user-authentication records from the V72 data objects into the V30 data objects, either
' as a fresh collection or by overwriting chosen entries of an existing V30 collection.
' CreateCollection and MoveCollection both pass each user to ConvertItem. ConvertItem builds the
' authorization setting through ConvertAuthUserSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. All members are shared and keep no state between
' calls. The one outside setting that changes the result is the application option that decides
' how "BlackOnly" function limits map to on or off.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V72toV30.UserAuth

	Public Class CUser

#Region "CreateCollection"

		''' <summary>
		''' Builds a new V30 collection with one converted item per source user, in source order. An
		''' empty source gives an empty collection, and a Nothing entry in the source gives a
		''' Nothing entry, because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection( _
			ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection _
			, ByVal oAppOption As CAppOption _
			) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection


			Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
			For Each tmp As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
				destList.Add(ConvertItem(tmp, Nothing, oAppOption))
			Next
			Return destList
		End Function

#End Region

#Region "MoveCollection"

		''' <summary>
		''' Overwrites existing V30 users in place instead of appending. Target slots are the
		''' indices at or after intStartIndex whose V30 edit flag is Modified or Deleted. Qualifying
		''' source users fill those slots in order, and the return value is how many were written.
		''' Example: a destList of five with intStartIndex 1, where items 2 and 4 are Modified,
		''' gives slots {2, 4}. With three qualifying source users, the first goes to 2, the second
		''' to 4, the third ends the loop, and 2 is returned.
		''' </summary>
		Public Shared Function MoveCollection( _
				  ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection _
				, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection _
				, ByVal intStartIndex As Integer _
				, ByVal oAppOption As CAppOption) As Integer
			' Indices of the target slots in destList, grown one element at a time; it stays
			' Nothing when no slot is found.
			Dim destArray() As Integer = Nothing
			' Number of slots collected so far, and so the upper bound for sourceArray.
			Dim tmpDCArrayCount As Integer = 0
			' Serves both as the index of the next unused slot in destArray and as the final count
			' of overwritten items.
			Dim sourceArray As Integer = 0
			With destList
				' The scan runs only when intStartIndex is below Count. Otherwise nothing is
				' written and 0 is returned.
				If intStartIndex < .Count Then
					For i As Integer = intStartIndex To .Count - 1
						'新規IDは除外
						Select Case .Item(i).EditFlag
							' Only these two V30 flags mark a slot that may be reused; items with
							' any other flag are left untouched.
							Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
								' ReDim Preserve keeps the indices already stored while adding
								' room for one more, so destArray(k) holds the k-th slot in list
								' order.
								ReDim Preserve destArray(tmpDCArrayCount)
								destArray(tmpDCArrayCount) = i
								tmpDCArrayCount += 1
							Case Else
						End Select
					Next
					' When there is no reusable slot, the source list is not read at all and the
					' method returns 0.
					If tmpDCArrayCount > 0 Then
						'コレクション移動処理
						For Each tmpUserInfo_1 As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
							Select Case tmpUserInfo_1.EditFlag
								' Source items flagged None, Update or Remove each take the next
								' target slot until the slots run out. Items with other flags are
								' skipped and use no slot.
								Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
									' Stops once every slot has been filled, so any remaining
									' source users are not converted.
									If sourceArray >= tmpDCArrayCount Then Exit For
									' ConvertItem fills the existing V30 object in place, so the
									' change shows in destList without reassigning the entry. It
									' also replaces that item's edit flag with the one mapped from
									' the source.
									ConvertItem(tmpUserInfo_1, .Item(destArray(sourceArray)), oAppOption)
									sourceArray += 1
								Case Else
							End Select
						Next
					End If
				End If
			End With
			' Count of items written, never more than the number of slots found.
			Return sourceArray
		End Function

#End Region

#Region "ConvertItem"

		''' <summary>
		''' Converts one user. When dest is given, its fields are overwritten and the same object is
		''' returned; when it is Nothing, a new V30 user is created. A Nothing source returns
		''' Nothing and leaves dest untouched.
		''' </summary>
		Public Shared Function ConvertItem( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo _
			, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _
			, ByVal oAppOption As CAppOption _
			) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
			With dest
				' Nothing is passed as the target, so AuthUserSetting is always replaced by a
				' newly created setting rather than updated, even when dest already had one.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				' The counter lists below are written only when the source has a counter.
				' Otherwise dest.AuthCounter is left as it was.
				If source.AuthCounter IsNot Nothing Then
					' A fresh counter and fresh lists are created, so entries from an earlier
					' conversion into the same dest are dropped, not merged. Each list keeps the
					' source order and length.
					.AuthCounter = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter
						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0
						.TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
						Next
						.CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
						Next
						.PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
						Next
						.ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
						Next
						.TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
						Next
					End With
				End If

				'2013/03/05 参照権限動作対応
				With .AuthUserSetting.ReferLicence.ReferLevelSetting
					' The refer-level values are copied here because ConvertAuthUserSetting does
					' not carry them over.
					.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
					.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
				End With
				'参照グループ追加・追加対象の参照権限グループを作成
				With .AuthUserSetting.ReferLicence.ReferGroupSetting
					' Appends twenty refer groups to the new setting's group list, numbered "1" to
					' "20" as strings. Only ReferGroupNo is set, and none of the source's group
					' data is copied.
					For i As Integer = 1 To 20
						Dim tmpRefer As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup
						tmpRefer.ReferGroupNo = i.ToString
						.ReferGroupList.Add(tmpRefer)
					Next
				End With

				' Common.CCommon.GetEditFlag maps the V72 flag onto the V30 enum.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

				Return dest
			End With
		End Function

#End Region

#Region "ConvertAuthUserSetting"

		''' <summary>
		''' Copies a V72 authorization setting onto a V30 one, creating the target when dest is
		''' Nothing. Because dest is ByRef, the caller's variable then points at the new object. The
		''' source is read without a check, so it must not be Nothing.
		''' </summary>
		Public Shared Function ConvertAuthUserSetting( _
		  ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting _
		  , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
		  , ByVal oAppOption As CAppOption _
		  ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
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

				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With

				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					'私的利用に循環参照　印刷可否設定は、必ずDeviceControllerに問い合わせること!
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With

				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					'私的利用に循環参照　印刷可否設定は、必ずDeviceControllerに問い合わせること!
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With
				.ColorSend.IsSend = source.ColorSend.IsSend
				' The IsEnable flags copied here are provisional: every one except IsEnableBox is
				' overwritten below from the string-valued settings.
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
					.IsEnableBox = source.FunctionLimit.IsEnableBox
				End With

				' Each "2" setting is a string compared exactly. "All" enables the function, and
				' "BlackOnly" enables it only when BulkFunctionConvertBluckOnlyIsTrue is set on
				' the application option. Any other value disables it. Example: EnablePrint2
				' "BlackOnly" with the option off sets IsEnablePrint to False, even if the flag
				' copied above was True.
				With source.FunctionLimit
					If .EnablePrint2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrint = True
						Else
							dest.FunctionLimit.IsEnablePrint = False
						End If
						'全機能
					ElseIf .EnablePrint2 = "All" Then
						dest.FunctionLimit.IsEnablePrint = True
					Else
						dest.FunctionLimit.IsEnablePrint = False
					End If

					If .EnablePrintSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnablePrintSend = True
						Else
							dest.FunctionLimit.IsEnablePrintSend = False
						End If
					ElseIf .EnablePrintSend2 = "All" Then
						dest.FunctionLimit.IsEnablePrintSend = True
					Else
						dest.FunctionLimit.IsEnablePrintSend = False
					End If

					If .EnableCopy2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableCopy = True
						Else
							dest.FunctionLimit.IsEnableCopy = False
						End If
					ElseIf .EnableCopy2 = "All" Then
						dest.FunctionLimit.IsEnableCopy = True
					Else
						dest.FunctionLimit.IsEnableCopy = False
					End If

					If .EnableScan2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableScan = True
						Else
							dest.FunctionLimit.IsEnableScan = False
						End If
					ElseIf .EnableScan2 = "All" Then
						dest.FunctionLimit.IsEnableScan = True
					Else
						dest.FunctionLimit.IsEnableScan = False
					End If

					If .EnableFaxSend2 = "BlackOnly" Then
						If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
							dest.FunctionLimit.IsEnableFaxSend = True
						Else
							dest.FunctionLimit.IsEnableFaxSend = False
						End If
					ElseIf .EnableFaxSend2 = "All" Then
						dest.FunctionLimit.IsEnableFaxSend = True
					Else
						dest.FunctionLimit.IsEnableFaxSend = False
					End If

					' These three are forced on whatever the source says, replacing the ColorSend,
					' ColorPrint and BwPrint values copied above.
					dest.ColorSend.IsSend = True
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True

				End With
				' All four box-limit fields are copied unchanged.
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With
				Return dest
			End With
		End Function

#End Region

#Region "ConvertTypeCounter"

		''' <summary>
		''' Copies counter type and count onto dest, creating it when Nothing. ConvertItem always
		''' passes Nothing, so each call there yields a new counter, and ByRef sets a caller's
		''' variable to that instance.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter _
			, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
			) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With
			Return dest
		End Function

#End Region

#Region "ConvertSizeCounter"

		''' <summary>
		''' Copies size code and count onto dest, creating it when Nothing. As with
		''' ConvertTypeCounter, ByRef sets the caller's variable to the new instance, and
		''' ConvertItem gets a new object on every call.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter _
			, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
			) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With
			Return dest
		End Function

#End Region

	End Class

End Namespace
