' Converts user-authentication records from the v5211 data model into the v30 model.
' CreateCollection builds a new v30 collection by converting every source record. MoveCollection
' instead overwrites existing v30 entries that are flagged Appended or Modified from intStartIndex
' onward, pairing them in order with the source records flagged Appended, Registered or Modified.
' ConvertItem copies one record and hands the settings to ConvertAuthUserSetting and each counter
' list to ConvertTypeCounter or ConvertSizeCounter. The CAppOption passed through decides whether
' "BlackOnly" function limits become enabled.
Imports v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports v30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace v5211toV30.UserAuth

	Public Class CUser

		''' <summary>
		''' 複数オブジェクト変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection _
		(ByVal sourceList As v5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v30.Device.UserAuth.CUserInfoCollection
			Dim retObj As New v30.Device.UserAuth.CUserInfoCollection

			For Each sourceItem As v5211.Device.UserAuth.CUserInfo In sourceList

				' Passing Nothing as dest makes ConvertItem allocate a fresh v30 record for each
				' item. A null source item yields Nothing, which is added as it is.
				retObj.Add(ConvertItem(sourceItem, Nothing, oAppOption))

			Next

			Return retObj

		End Function

		''' <summary>
		''' リストへ単数のオブジェクト(変換元)を変換し、
		''' 指定されたリスト(変換先)の特定インデックス([intStartIndex]以降)にマージします
		''' </summary>
		''' <param name="sourceList">変換元リスト</param>
		''' <param name="destList">変換先リスト</param>
		''' <param name="intStartIndex">開始インデックス</param>
		Public Shared Function MoveCollection _
		(ByVal sourceList As v5211.Device.UserAuth.CUserInfoCollection, _
		 ByRef destList As v30.Device.UserAuth.CUserInfoCollection, _
		  ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

			Dim intIndex As Integer
			Dim intSourceIndex As Integer
			' Holds the destList indexes that may be overwritten. ReDim Preserve grows it by one
			' slot per match, so it stays Nothing when nothing matches.
			Dim arrUpdateTargetIndex() As Integer = Nothing

			intSourceIndex = 0
			' Counts the source items written into destList, and is the value returned.
			Dim intIndexListIndex As Integer = 0
			' Merging happens only when intStartIndex is below Count. For example, with Count
			' 5, start 4 merges and start 5 returns 0 without touching destList.
			If (intStartIndex < CType(destList, System.Collections.CollectionBase).Count) Then
				' Gathers the writable slots. For example, flags [Registered, Modified, Appended,
				' Registered] with start 1 give arrUpdateTargetIndex {1, 2} and intSourceIndex 2.
				For intIndex = intStartIndex To CType(destList, System.Collections.CollectionBase).Count - 1

					Select Case destList(intIndex).EditFlag

						Case v30.Device.Common.CEnumDefine.EEditFlag.Appended, v30.Device.Common.CEnumDefine.EEditFlag.Modified

							ReDim Preserve arrUpdateTargetIndex(intSourceIndex)
							arrUpdateTargetIndex(intSourceIndex) = intIndex

							intSourceIndex += 1 '次のソースのために.

					End Select

				Next

				' With no writable slot, sourceList is never read and 0 is returned.
				If (intSourceIndex > 0) Then

					For Each sourceItem As v5211.Device.UserAuth.CUserInfo In sourceList

						Select Case sourceItem.EditFlag

							Case _
							v5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
							v5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
							v5211.Device.Common.CEnumDefine.EEditFlag.Modified

								' Stops once every gathered slot is filled, and later source items
								' are dropped. With slots {1, 2} and three qualifying source
								' items, the third is skipped and 2 is returned.
								If (intIndexListIndex >= intSourceIndex) Then Exit For
								' The existing destination object is passed in, so ConvertItem
								' updates its fields in place and the return value is not needed.
								ConvertItem(sourceItem, destList(arrUpdateTargetIndex(intIndexListIndex)), oAppOption)

								intIndexListIndex += 1
						End Select

					Next

				End If

			End If

			' Number of destList entries overwritten, from 0 up to the number of writable slots.
			Return intIndexListIndex

		End Function


		''' <summary>
		''' オブジェクト変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem _
		(ByVal source As v5211.Device.UserAuth.CUserInfo, ByVal dest As v30.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v30.Device.UserAuth.CUserInfo

			' A null source returns Nothing, and dest is left as it was.
			If (source Is Nothing) Then
				Return Nothing
			End If

			If (dest Is Nothing) Then
				dest = New v30.Device.UserAuth.CUserInfo
			End If

			With dest

				' Nothing is passed as dest, so AuthUserSetting is always replaced by a new
				' object, even when an existing v30 record is being updated.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

				If (source.AuthCounter IsNot Nothing) Then

					' The counter block is rebuilt with five new lists, so counts already held by
					' a reused dest do not survive. Each list entry is converted one to one in
					' source order.
					.AuthCounter = New v30.Device.UserAuth.Parameter.CAuthCounter
					With .AuthCounter

						.AuthNo = source.AuthCounter.AuthNo
						.UserType = source.AuthCounter.UserType

						Dim i As Integer = 0

						.TotalCounterList = New v30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To CType(source.AuthCounter.TotalCounterList, System.Collections.CollectionBase).Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New v30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To CType(source.AuthCounter.CopyCounterList, System.Collections.CollectionBase).Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New v30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To CType(source.AuthCounter.PrintCounterList, System.Collections.CollectionBase).Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New v30.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To CType(source.AuthCounter.ScanFaxCounterList, System.Collections.CollectionBase).Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New v30.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To CType(source.AuthCounter.TotalSizeCounterList, System.Collections.CollectionBase).Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With

					' Runs only when source.AuthCounter is present. It resets the refer-level
					' setting to its defaults and appends 20 group entries numbered "1" to "20" to
					' the newly created AuthUserSetting.
					With .AuthUserSetting.ReferLicence.ReferLevelSetting

						.SetDefault()

					End With

					With .AuthUserSetting.ReferLicence.ReferGroupSetting

						For intIndex As Integer = 1 To 20

							Dim GroupSource As New v30.Device.UserAuth.Parameter.CUserReferLicenceGroup

							GroupSource.ReferGroupNo = intIndex.ToString

							.ReferGroupList.Add(GroupSource)

						Next

					End With

				End If

				' The flag goes through CCommon.GetEditFlag because the v5211 and v30 enums are
				' separate types.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' オブジェクト変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertAuthUserSetting _
		(ByVal source As v5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v30.Device.UserAuth.Parameter.CAuthUserSetting

			' source is not null-checked here. Because dest is ByRef, a caller's variable receives
			' the newly created object.
			If (dest Is Nothing) Then
				dest = New v30.Device.UserAuth.Parameter.CAuthUserSetting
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

				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With

				' Of these five copied flags, four are then overwritten by the Select Case blocks
				' below from the string fields. Only IsEnablePrintSend keeps the value copied
				' here.
				With .FunctionLimit
					.IsEnablePrint = source.FunctionLimit.IsEnablePrint
					.IsEnableScan = source.FunctionLimit.IsEnableScan
					.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
					.IsEnableCopy = source.FunctionLimit.IsEnableCopy
					.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

					With source.FunctionLimit

						' Each string maps the same way. "All" enables the function, "BlackOnly"
						' enables it only when BulkFunctionConvertBluckOnlyIsTrue is set, and any
						' other value, including Nothing, disables it. For example, EnablePrint2 =
						' "BlackOnly" with the option False gives IsEnablePrint = False.
						Select Case .EnablePrint2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
									dest.FunctionLimit.IsEnablePrint = True
								Else
									dest.FunctionLimit.IsEnablePrint = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnablePrint = True
							Case Else
								dest.FunctionLimit.IsEnablePrint = False
						End Select

						Select Case .EnableCopy2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
									dest.FunctionLimit.IsEnableCopy = True
								Else
									dest.FunctionLimit.IsEnableCopy = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableCopy = True
							Case Else
								dest.FunctionLimit.IsEnableCopy = False
						End Select

						Select Case .EnableScan2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
									dest.FunctionLimit.IsEnableScan = True
								Else
									dest.FunctionLimit.IsEnableScan = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableScan = True
							Case Else
								dest.FunctionLimit.IsEnableScan = False
						End Select

						Select Case .EnableFaxSend2
							Case "BlackOnly"
								If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
									dest.FunctionLimit.IsEnableFaxSend = True
								Else
									dest.FunctionLimit.IsEnableFaxSend = False
								End If
							Case "All"
								dest.FunctionLimit.IsEnableFaxSend = True
							Case Else
								dest.FunctionLimit.IsEnableFaxSend = False
						End Select

					End With

				End With

				' These run last, so ColorSend.IsSend, ColorPrint.IsPrint and BwPrint.IsPrint
				' always end True whatever the source held.
				With .ColorSend
					.IsSend = True
				End With

				With .ColorPrint
					.IsPrint = True
				End With

				With .BwPrint
					.IsPrint = True
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' オブジェクト変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter _
		(ByVal source As v5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v30.Device.UserAuth.Parameter.CTypeCounter) As v30.Device.UserAuth.Parameter.CTypeCounter

			' Reuses a caller-supplied counter or creates one, then copies the counter type and
			' count unchanged.
			If (dest Is Nothing) Then
				dest = New v30.Device.UserAuth.Parameter.CTypeCounter
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest

		End Function

		''' <summary>
		''' オブジェクト変換
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter _
		(ByVal source As v5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v30.Device.UserAuth.Parameter.CSizeCounter) As v30.Device.UserAuth.Parameter.CSizeCounter

			' Same pattern as ConvertTypeCounter, copying the size code and its count.
			If (dest Is Nothing) Then
				dest = New v30.Device.UserAuth.Parameter.CSizeCounter
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest

		End Function

	End Class

End Namespace
