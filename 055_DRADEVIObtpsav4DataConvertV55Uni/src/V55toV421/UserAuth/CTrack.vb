' Converts user-authentication track records from the V55 data objects into their V421
' counterparts. CreateCollection builds a fresh V421 collection with one converted item per source
' item. MoveCollection instead writes converted source items into existing destination slots whose
' edit flag is Appended or Modified. Both go through ConvertItem, which hands the settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. In
' ConvertTrackSetting the print and send permissions are first copied and then recomputed from the
' function-limit strings, so the recomputed values are what the result carries.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Common

Namespace V55toV421.UserAuth

	Public Class CTrack

#Region " CreateCollection "

		''' <summary>Collectionを生成します。</summary>
		''' <param name="sourceList">設定元となる Collection</param>
		''' <returns>CTrackInfoCollection</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection( _
												 ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection _
											   ) As CTrackInfoCollection

			' Each item becomes a new V421 object because ConvertItem gets Nothing as dest. A null
			' source item yields Nothing, which is added as it stands, so the result keeps the
			' source count and order.
			Dim ret As New CTrackInfoCollection

			Dim item As DataObjectV55.Device.UserAuth.CTrackInfo
			For Each item In sourceList
				ret.Add(ConvertItem(item, Nothing))
			Next

			Return ret
		End Function

#End Region

#Region " MoveCollection "

		''' <summary>Collectionを移し変えます。</summary>
		''' <param name="sourceList">設定元となる Collection</param>
		''' <param name="destList">設定先となる Collection</param>
		''' <param name="intStartIndex">設定を開始するインデックス</param>
		''' <returns>終了インデックス</returns>
		''' <remarks></remarks>
		Public Shared Function MoveCollection( _
												ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
												ByRef destList As CTrackInfoCollection, _
												ByVal intStartIndex As Integer _
												) As Integer

			Dim i As Integer
			' Holds the indices of destination slots that may be overwritten. It grows by one
			' element per match through ReDim Preserve and stays Nothing when no slot matches.
			Dim rint() As Integer = Nothing

			Dim count As Integer = 0
			Dim index As Integer = 0

			With destList
				' A start index past the last slot leaves destList untouched and returns 0.
				If intStartIndex <= (.Count - 1) Then
					' Only Appended or Modified slots from intStartIndex onward are collected, so
					' slots in any other state keep their contents.
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
								 DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
								ReDim Preserve rint(count)
								rint(count) = i
								count += 1
						End Select
					Next i

					If count > 0 Then
						Dim item As DataObjectV55.Device.UserAuth.CTrackInfo
						' Matching source items fill the collected slots one by one, in source
						' order. Matching items beyond the slots are left out.
						For Each item In sourceList
							' Only Registered or Modified source items are considered. Any other
							' item is skipped without using up a slot.
							Select Case item.EditFlag
								Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
									 DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
									 DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

									' Stops once every collected slot is filled. Example: slots
									' 0-4 with start 1, Appended at 1 and Modified at 3 give rint
									' {1, 3}. Three Registered source items then put the first two
									' into slots 1 and 3, the third is dropped, and 2 is returned.
									If index >= count Then Exit For
									' The converted values are written into the existing
									' destination object itself, so the returned reference is not
									' needed here.
									ConvertItem(item, .Item(rint(index)))
									index += 1
							End Select
						Next
					End If
				End If
			End With

			' The result is the number of slots filled, not an index into destList. It is 0 when
			' no slot or no source item matched.
			Return index

		End Function

#End Region

#Region " ConvertItem "

		''' <summary>Itemを移し変えます。</summary>
		''' <param name="source">
		''' <para>設定元となる Value</para>
		''' </param>
		''' <param name="dest">
		''' 設定先となる Item
		''' <para>設定元となる Value がnullの場合は処理を行いません。</para>
		''' </param>
		''' <returns>CTrackInfo</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
										ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, _
										ByVal dest As CTrackInfo _
										) As CTrackInfo

			' A null source returns Nothing and leaves any supplied dest unchanged.
			If source Is Nothing Then
				Return Nothing
			End If

			' dest が指定されていない場合は生成
			If dest Is Nothing Then
				dest = New CTrackInfo
			End If

			With dest
				' Passing Nothing makes ConvertTrackSetting build a new settings object, so dest's
				' existing TrackSetting is replaced rather than updated.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

				' With no source counter, dest.TrackCounter is not touched, so in MoveCollection
				' an existing destination counter survives.
				If Not (source.TrackCounter Is Nothing) Then

					.TrackCounter = New CTrackCounter

					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType

						Dim i As Int32

						'------------------------------
						' CTypeCounterCollection
						'------------------------------
						i = 0
						' Each counter list is rebuilt from scratch with newly created entries in
						' source order, so earlier destination entries are discarded.
						.TotalCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						'------------------------------
						' CTypeCounterCollection
						'------------------------------
						.CopyCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						'------------------------------
						' CTypeCounterCollection
						'------------------------------
						.PrintCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						'------------------------------
						' CTypeCounterCollection
						'------------------------------
						.ScanFaxCounterList = New CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						'------------------------------
						' CSizeCounterCollection
						'------------------------------
						.TotalSizeCounterList = New CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With

				End If

				' The edit flag is passed through CCommon.GetEditFlag to turn the V55 value into
				' the V421 one, rather than being assigned directly.
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear
			End With

			Return dest
		End Function

		''' <summary>
		'''	Itemを生成します。
		''' </summary>
		'''	<param name="source">
		''' <para>設定元となる Value</para>
		''' </param>
		'''	<param name="dest">
		''' 設定先となる Item
		''' <para>設定元となる Value がnullの場合は処理を行いません。</para>
		''' </param>
		''' <returns>
		''' TrackSetting[System.SettingTrackSetting]
		''' </returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
			' A new settings object is created when dest is Nothing. Because dest is ByRef, the
			' caller's variable then refers to it as well.
			If dest Is Nothing Then
				dest = New CTrackSetting
			End If

			With dest
				.TrackID = source.TrackID
				.TrackType = source.TrackType
				.TrackName = source.TrackName
				.TrackInfo = source.TrackInfo
				.EnableTrackPassword = source.EnableTrackPassword
				.TrackPassword = source.TrackPassword
				With .TotalPrint
					.Limit = source.TotalPrint.Limit
					.IsLimitOn = source.TotalPrint.IsLimitOn
				End With
				With .BwPrint
					.IsLimitOn = source.BwPrint.IsLimitOn
					' This IsPrint, like the one in ColorPrint, is overwritten further down by the
					' function-limit rules.
					.IsPrint = source.BwPrint.IsPrint
					.Limit = source.BwPrint.Limit
				End With
				With .ColorPrint
					.IsLimitOn = source.ColorPrint.IsLimitOn
					.IsPrint = source.ColorPrint.IsPrint
					.Limit = source.ColorPrint.Limit
				End With

				'V2.1.4 Redmine #12968: No. 746
				With .ColorSend
					' Likewise overwritten further down, from the fax-send and scan limits.
					.IsSend = source.ColorSend.IsSend
				End With

				'V2.1.4 Redmine #12368: No.285　Change
				With .BoxNumberLimit
					.IsLimitOn = source.BoxNumberLimit.IsLimitOn
					.Limit = source.BoxNumberLimit.Limit
					.LimitOn = source.BoxNumberLimit.LimitOn 'V2.1.4 Redmine #12363: ATM 確認09
					.LimitValue = source.BoxNumberLimit.LimitValue 'V2.1.4 Redmine #12363: ATM 確認09 
				End With

				'←↑2009/09/30 追加
				Dim functionLimit As DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit
				functionLimit = source.FunctionLimit

				' If any of the three copy or print limits equals "All", both colour and
				' black-and-white printing are enabled. "All" is checked before "BlackOnly", so
				' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" still enables colour. The
				' comparison is exact and case-sensitive, and a Nothing value matches neither
				' string.
				If ("All".Equals(functionLimit.EnableCopy2) OrElse "All".Equals(functionLimit.EnablePrintSend2) OrElse "All".Equals(functionLimit.EnablePrint2)) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				ElseIf ("BlackOnly".Equals(functionLimit.EnableCopy2) OrElse "BlackOnly".Equals(functionLimit.EnablePrintSend2) OrElse "BlackOnly".Equals(functionLimit.EnablePrint2)) Then
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True

				Else
					' Any other combination, including Nothing or an unrecognised string, turns
					' off both kinds of printing.
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If

				' Colour send is on only when fax send or scan is exactly "All". A "BlackOnly"
				' value leaves it off.
				If ("All".Equals(functionLimit.EnableFaxSend2) OrElse "All".Equals(functionLimit.EnableScan2)) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If

				functionLimit = Nothing
			End With

			Return dest
		End Function

		''' <summary>CTypeCounterを生成します</summary>
		''' <param name="source">
		''' <para>設定元となる</para>
		''' </param>
		''' <param name="dest">
		''' <para>設定先とする CCounter</para>
		''' <para>設定元となる Value が指定されている場合でNULLの場合は生成されます。</para>
		''' </param>
		''' <returns>CTypeCounter</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertTypeCounter( _
													ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
													ByRef dest As CTypeCounter _
												  ) As CTypeCounter

			If (dest Is Nothing) Then
				dest = New CTypeCounter()
			End If

			With dest
				' Only the counter type and count are copied, so a supplied dest keeps its other
				' fields.
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function

		''' <summary>CSizeCounterを生成します</summary>
		''' <param name="source">
		''' <para>設定元となる</para>
		''' </param>
		''' <param name="dest">
		''' <para>設定先とする CCounter</para>
		''' <para>設定元となる Value が指定されている場合でNULLの場合は生成されます。</para>
		''' </param>
		''' <returns>CSizeCounter</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertSizeCounter( _
													ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
													ByRef dest As CSizeCounter _
												  ) As CSizeCounter

			If (dest Is Nothing) Then
				dest = New CSizeCounter()
			End If

			With dest
				' Only the size code and count are copied onto the new or supplied counter.
				.SizeCode = source.SizeCode
				.Count = source.Count

			End With

			Return dest
		End Function

#End Region

	End Class


End Namespace
