' Converts track limit and counter data from the V55 data object model into the V401 model.
' CreateCollection builds a new destination list with a fresh object per source item.
' MoveCollection overwrites existing destination entries in place. Both rely on ConvertItem, which
' hands the settings part to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Passing Nothing as the destination to any converter makes it allocate a new
' object; passing an existing object updates that object.
#Region " Option "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Namespace V55toV401.UserAuth
''' <summary>
''' Has only shared methods and keeps no state between calls.
''' </summary>
Public Class CTrack

#Region " Method "

#Region " CreateCollection "

	''' <summary>TrackLimit/Counterの一覧情報をコピーして作成します</summary>
	''' <param name="sourceList">変換元TrackLimit/Counterの一覧情報</param>
	''' <returns>変換後TrackLimit/Counterの一覧情報</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection( _
	 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection _
	) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

		' The result list is always new, so the caller's existing V401 data is not touched here.
		Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection()
		Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo

		For Each sourceItem In sourceList
			' Passing Nothing makes ConvertItem create a new V401 item. A Nothing entry in
			' sourceList adds a Nothing entry, because ConvertItem returns Nothing for it.
			destList.Add(ConvertItem(sourceItem, Nothing))
		Next

		Return destList

	End Function

#End Region '共通処理

#Region "MoveCollection"
	''' <summary>TrackLimit/Counterの一覧情報をコピーします</summary>
	''' <param name="sourceList">変換元TrackLimit/Counterの一覧情報</param>
	''' <param name="destList">変換後TrackLimit/Counterの一覧情報</param>
	''' <param name="intStartIndex">インデックス</param>
	''' <returns>最終インデックス＋１</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection( _
			ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
			ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
			ByVal intStartIndex As Integer) As Integer

		Dim sourceIndex As Integer
		Dim destIndex As Integer = intStartIndex
		' Counts the destination slots found to be writable, and is also the next free position in
		' updateIndexArray.
		Dim updateIndex As Integer = 0
		Dim updateIndexArray() As Integer = Nothing
		Dim nextIndex As Integer = 0
		Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo

		'設定されている内容は上書き
		If intStartIndex <= destList.Count - 1 Then
			'更新対象のインデックスを全て抽出する
			For sourceIndex = intStartIndex To destList.Count - 1
				' Only Modified or Registered destination entries from intStartIndex onward become
				' write targets. Entries with any other flag are skipped. Example: Count 5,
				' intStartIndex 1, flags at 1..4 Registered, other, Modified, other give
				' updateIndexArray {1, 3} and updateIndex 2.
				Select Case destList(sourceIndex).EditFlag
					Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
					Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
					Case Else
						Continue For
				End Select
				'更新対象のインデックスを退避
				ReDim Preserve updateIndexArray(updateIndex)
				updateIndexArray(updateIndex) = sourceIndex
				updateIndex += 1
			Next

			' With no writable slot nothing is converted and the function returns 0. The same
			' happens when intStartIndex is past the end of destList.
			If updateIndex > 0 Then
				'元データ分ループ
				For Each sourceItem In sourceList
					' Only NotRegistered, Appended or Deleted source items are written. They fill
					' the collected slots in source order, and the loop stops once every slot is
					' used. Other source items do not use up a slot.
					Select Case sourceItem.EditFlag
						Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered,
								DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended,
								DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
							'変換・更新
							If nextIndex >= updateIndex Then Exit For
							' The return value is ignored because the existing V401 object is
							' modified through its reference.
							ConvertItem(sourceItem, destList(updateIndexArray(nextIndex)))
							'データ型情報へのポインタ差し戻し
							nextIndex += 1
					End Select
				Next
			End If
		End If

		' Returns the number of destination slots that were overwritten, from 0 up to updateIndex.
		Return nextIndex

	End Function
#End Region

#End Region ' Method

#Region " ConvertItem "

	''' <summary>Track単位の情報を変換します。変換先がNothingの場合新しいインスタンスを作成します。</summary>
	''' <param name="source">変換元Track単位の情報</param>
	''' <param name="dest">変換後Track単位の情報</param>
	''' <returns>変換後Track単位の情報</returns>
	''' <exception cref="None"></exception>
	''' <remarks>変換を行います。</remarks>
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo, _
	 ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

		' A Nothing source returns Nothing and leaves dest as it was.
		If source Is Nothing Then Return Nothing
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo()

		With dest

#Region "TrackSetting"
			' Always replaces dest.TrackSetting with a new object, even when dest is reused.
			' source.TrackSetting must not be Nothing, because ConvertTrackSetting reads its
			' fields.
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
#End Region ' TrackSetting

#Region "TrackCounter"

			' Without a source counter, dest.TrackCounter is not assigned. A reused dest keeps its
			' old counter.
			If source.TrackCounter IsNot Nothing Then
				.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackCounter()
				With .TrackCounter
					Dim index As Integer
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType
					'Total
					index = 0
					' Each of the five lists is rebuilt from empty, so a reused counter loses its
					' old entries. Each source list must be non-null, since its Count is read.
					.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
					For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
					Next
					'Copy
					.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
					For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
					Next
					'Print
					.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
					For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
					Next
					'ScanFax
					.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
					For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
					Next
					'TotalSize
					.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection()
					For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
					Next
				End With
			End If

#End Region 'TrackCounter

			' The two models use different enum types, so the flag goes through
			' CCommon.GetEditFlag rather than being copied directly.
			.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV401.Common.CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear

		End With	'dest

		Return dest

	End Function

	''' <summary>TrackSetting単位の情報を変換します。変換先がNothingの場合新しいインスタンスを作成します。</summary>
	''' <param name="source">変換元TrackSetting単位の情報</param>
	''' <param name="dest">変換後TrackSetting単位の情報</param>
	''' <returns>変換後TrackSetting単位の情報</returns>
	''' <exception cref="None"></exception>
	''' <remarks>変換を行います。</remarks>
	Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
	 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

		' dest is ByRef, so a caller passing a variable gets the newly created instance back in
		' it.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting()

		With dest

			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword

#Region "TotalPrint"
			' Writes into sub-objects that already exist on dest without creating them, so the
			' V401 CTrackSetting must provide them.
			With .TotalPrint
				.Limit = source.TotalPrint.Limit
				.IsLimitOn = source.TotalPrint.IsLimitOn
			End With	 'TotalPrint
#End Region ' TotalPrint

#Region "BwPrint"
			With .BwPrint
				.IsLimitOn = source.BwPrint.IsLimitOn
				' This copied IsPrint value is overwritten below by the function limit block, as
				' is ColorPrint.IsPrint.
				.IsPrint = source.BwPrint.IsPrint
				.Limit = source.BwPrint.Limit
			End With	'BwPrint
#End Region ' BwPrint

#Region "ColorPrint"
			With .ColorPrint
				.IsLimitOn = source.ColorPrint.IsLimitOn
				.IsPrint = source.ColorPrint.IsPrint
				.Limit = source.ColorPrint.Limit
			End With	'ColorPrint
#End Region ' ColorPrint

#Region "ColorSend"
			With .ColorSend
				' Also overwritten below from the fax send and scan limits.
				.IsSend = source.ColorSend.IsSend
			End With	'ColorSend
#End Region ' ColorSend

#Region "BoxNumberLimit"
			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With	'BoxNumberLimit
#End Region ' BoxNumberLimit

#Region "FunctionNumberLimit"
			With source.FunctionLimit
				' "All" in any of the three fields wins over "BlackOnly" elsewhere. For example,
				' EnableCopy2 "BlackOnly" with EnablePrint2 "All" still allows both color and
				' black-and-white print. Values that match neither string, including Nothing,
				' reach the last branch and disable both. String.Equals returns False for Nothing
				' instead of throwing.
				If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True
				Else
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If
				' Color send is allowed only when fax send or scan is "All". "BlackOnly" or any
				' other value turns it off.
				If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With	'FunctionNumberLimit
#End Region ' FunctionNumberLimit

		End With	'dest

		Return dest

	End Function

	''' <summary>TypeCounter単位の情報を変換します。変換先がNothingの場合新しいインスタンスを作成します。</summary>
	''' <param name="source">変換元CTypeCounter単位の情報</param>
	''' <param name="dest">変換後CTypeCounter単位の情報</param>
	''' <returns>変換後CTypeCounter単位の情報</returns>
	''' <exception cref="None"></exception>
	''' <remarks>変換を行います。</remarks>
	Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
	 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

		' Copies the counter type and count. Because dest is ByRef, the caller's variable receives
		' a newly created instance.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter()

		With dest
			.CounterType = source.CounterType
			.Count = source.Count
		End With

		Return dest

	End Function

	''' <summary>SizeCounter単位の情報を変換します。変換先がNothingの場合新しいインスタンスを作成します。</summary>
	''' <param name="source">変換元CSizeCounter単位の情報</param>
	''' <param name="dest">変換後CSizeCounter単位の情報</param>
	''' <returns>変換後CSizeCounter単位の情報</returns>
	''' <exception cref="None"></exception>
	''' <remarks>変換を行います。</remarks>
	Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
	 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

		' Copies the size code and count, creating the destination when it is Nothing, in the same
		' way as ConvertTypeCounter.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter()

		With dest
			.SizeCode = source.SizeCode
			.Count = source.Count
		End With

		Return dest

	End Function
#End Region ' ConvertItem

End Class
End Namespace
