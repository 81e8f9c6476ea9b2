' Converts track records from the Src user-auth object model into the Dst model. CreateCollection
' builds a new Dst collection, and MoveCollection writes converted source records over chosen
' entries of an existing Dst collection; both call ConvertItem once per record. ConvertItem hands
' the track setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each helper creates a Dst object when its dest argument is Nothing. All
' members are Shared and keep no state between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV421
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV421.Common

Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Imports Src = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace v5211toV421.UserAuth

	''' <summary>
	''' クラス変換クラス 
	''' CTrack.vb
	''' </summary>
	''' <remarks></remarks>
	Public Class CTrack


#Region "        public static        "

		''' <summary>
		''' CTrackInfoCollection変換メソッド
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As Src.CTrackInfoCollection) As Dst.CTrackInfoCollection
			' Each source entry, in order, yields one new Dst entry. A Nothing entry in the list
			' passes Nothing to Add, because ConvertItem returns Nothing for it.
			Dim vDestList As New Dst.CTrackInfoCollection()
			Dim vDestItem As Dst.CTrackInfo
			For Each vSourceItem As Src.CTrackInfo In sourceList
				vDestItem = ConvertItem(CType(vSourceItem, Src.CTrackInfo), Nothing)
				vDestList.Add(vDestItem)
			Next
			Return vDestList
		End Function

		''' <summary>
		''' CTrackInfoCollection一括変換メソッド
		''' </summary>
		''' <param name="sourceList"></param>
		''' <param name="destList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection(ByVal sourceList As Src.CTrackInfoCollection, _
											  ByRef destList As Dst.CTrackInfoCollection, _
											  ByVal intStartIndex As Integer _
											  ) As Integer


			' intArray collects, in ascending order, the dest indices that may be overwritten, and
			' it grows one element at a time through ReDim Preserve. intCount is its length. count
			' is both the next slot to fill and the number returned.
			Dim i As Integer
			Dim count As Integer = 0
			Dim intCount As Integer = 0
			Dim intArray() As Integer = Nothing
			With destList
				' Nothing is moved and 0 is returned when intStartIndex is past the last index.
				If intStartIndex <= .Count - 1 Then
					' Only entries from intStartIndex onward are scanned. For start 1 with dest
					' flags [Registered, Appended, Registered], the slots are indices 1 and 2, and
					' index 0 is never touched. Entries with any other flag are left alone.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DstCommon.CEnumDefine.EEditFlag.Appended
								ReDim Preserve intArray(0 To intCount)
								intArray(intCount) = i
								intCount = intCount + 1
							Case DstCommon.CEnumDefine.EEditFlag.Registered
								ReDim Preserve intArray(0 To intCount)
								intArray(intCount) = i
								intCount = intCount + 1
						End Select
					Next
					If intCount > 0 Then
						Dim vDestItem As Dst.CTrackInfo
						' Source entries flagged None, Update or Delete fill the slots one by one,
						' and entries with other flags use no slot. For example, destination flags
						' [None, New_, Rewrite] with start 0 give slots 1 and 2, so source entries
						' flagged Update then None overwrite entries 1 and 2 and 2 is returned.
						' Once the slots are used up, the remaining matching source entries
						' are skipped.
						For Each vSourceItem As Src.CTrackInfo In sourceList
							Select Case vSourceItem.EditFlag
								Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
									If count >= intCount Then Exit For
									' ConvertItem receives the existing dest object, so that entry
									' is updated in place inside destList and no new entry is
									' inserted.
									vDestItem = ConvertItem(CType(vSourceItem, Src.CTrackInfo), .Item(intArray(count)))
									count = count + 1
							End Select
						Next
					End If
				End If
			End With
			Return count

		End Function

		''' <summary>
		''' CTrackInfo変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertItem(ByVal source As Src.CTrackInfo, ByVal dest As Dst.CTrackInfo) As Dst.CTrackInfo

			' A Nothing source returns Nothing and leaves a passed dest unchanged. When dest is
			' given, its fields are overwritten in place and the same object is returned.
			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then
				dest = New Dst.CTrackInfo()
			End If

			Dim count As Integer

			With dest
				' TrackSetting is always replaced by a new object built from source.TrackSetting.
				' ConvertTrackSetting reads that object's members directly, so it must not be
				' Nothing.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' When source has no TrackCounter, the dest's current TrackCounter is kept
				' unchanged; otherwise a new one replaces it.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DstParam.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						'TotalCounterList型変換
						count = 0
						' Each counter list is rebuilt from scratch with one converted entry per
						' source entry in the same order, so an empty source list gives an empty
						' dest list.
						.TotalCounterList = New DstParam.CTypeCounterCollection
						For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(count), Nothing))
						Next

						'CopyCounterList型変換
						.CopyCounterList = New DstParam.CTypeCounterCollection
						For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(count), Nothing))
						Next

						'PrintCounterList型変換
						.PrintCounterList = New DstParam.CTypeCounterCollection
						For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(count), Nothing))
						Next

						'ScanFaxCounterList型変換
						.ScanFaxCounterList = New DstParam.CTypeCounterCollection
						For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(count), Nothing))
						Next

						'TotalSizeCounterList型変換
						.TotalSizeCounterList = New DstParam.CSizeCounterCollection
						For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(count), Nothing))
						Next
					End With
				End If
				' The edit flag is mapped through CCommon.GetEditFlag instead of copied, because
				' source and dest use separate EEditFlag enums.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function

		''' <summary>
		''' CTrackSetting変換メソッド 
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting

			' dest is ByRef, so a new object created here is also seen through the caller's
			' variable.
			If dest Is Nothing Then
				dest = New DstParam.CTrackSetting()
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				With .ColorSend
					.IsSend = source.ColorSend.IsSend
				End With
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn
					.LimitValue = source.BoxNumberLimit.LimitValue
				End With


				' The Src FunctionLimit strings, not any copied dest flags, decide the print and
				' send permissions below, so source.FunctionLimit must not be Nothing.
				Dim FunctionLimit As SrcParam.CFunctionLimit = source.FunctionLimit


				'　EnableCopy2,EnablePrint2  の合成は、全ての場合C1を使用する。
				If "All".Equals(FunctionLimit.EnableCopy2) OrElse _
										"All".Equals(FunctionLimit.EnablePrint2) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True

				ElseIf "BlackOnly".Equals(FunctionLimit.EnableCopy2) OrElse _
										"BlackOnly".Equals(FunctionLimit.EnablePrint2) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True

				Else
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False

				End If

				' This decides ColorSend.IsSend in every case and replaces the value copied from
				' source.ColorSend above. For example, EnableFaxSend2 "Off" with EnableScan2 "All"
				' gives True.
				If "All".Equals(FunctionLimit.EnableFaxSend2) OrElse _
				   "All".Equals(FunctionLimit.EnableScan2) Then
					dest.ColorSend.IsSend = True

				Else
					dest.ColorSend.IsSend = False

				End If

			End With

			Return dest

		End Function

		''' <summary>
		''' CTypeCounter変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter

			' A Nothing dest is replaced by a new object, which reaches the caller through ByRef.
			' Only CounterType and Count are copied.
			If dest Is Nothing Then
				dest = New DstParam.CTypeCounter()
			End If
			With dest
				.CounterType = source.CounterType
				.Count = source.Count

			End With

			Return dest

		End Function

		''' <summary>
		''' CSizeCounter変換メソッド
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter

			' Copies only SizeCode and Count. A Nothing dest is created here and returned to the
			' caller through ByRef.
			If dest Is Nothing Then
				dest = New DstParam.CSizeCounter()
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
