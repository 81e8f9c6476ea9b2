' Converts V53 user-authentication track records, with their settings and usage counters, into
' V422 records. CreateCollection builds new records for every source item, while MoveCollection
' overwrites selected slots of an existing V422 collection in order. Both go through ConvertItem,
' which passes the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. ConvertTrackSetting also derives the V422 print and colour-send permissions
' from the V53 string-valued function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV422.Common
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53toV422.UserAuth
Public Class CTrack

	''' <summary>沼壼葵畏巇閨匯妣桄媴佷</summary>
	''' <param name="sourceList">閨匯ф秳媴佷</param>
	''' <returns>沼壼弌岔閨匯ф秳媴佷</returns>
	Public Shared Function CreateCollection(sourceList As SrcAuth.CTrackInfoCollection) As DestAuth.CTrackInfoCollection

		' Every source record is converted with no filtering, and ConvertItem is given Nothing, so
		' each result is a new object. An empty sourceList gives an empty collection.
		Dim retList As New DestAuth.CTrackInfoCollection()
		For Each temp As SrcAuth.CTrackInfo In sourceList
			retList.Add(ConvertItem(temp, Nothing))
		Next
		Return retList

	End Function

	''' <summary>利杦畏巇閨匯閜妣桄媴佷</summary>
	''' <param name="sourceList">耗异閨匯媴佷</param>
	''' <param name="intStartIndex">硒醪腔岷瞰</param>
	''' <remarks>硒醪腔岷瞰笢班腔杅濾翋怓擁彶.銡炵唗憤講硌婓閜家腔講硌酐擁彶</remarks>
	Public Shared Function MoveCollection(sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DestAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer

		' Slots are the destination records from intStartIndex onward flagged Registered or
		' Deleted. Source records flagged Deleted, Registered or Modified fill them in order, and
		' the count written is returned. Example: slots 1 and 4 with source flags Modified,
		' NotRegistered, Deleted, Registered fill slot 1 from the first record and slot 4 from the
		' third, then the loop stops and 2 is returned.
		Dim i As Integer
		Dim intCount As Integer = 0
		Dim intEditCount As Integer = 0
		Dim arrEditIndex() As Integer = Nothing
		Dim refDestList As DestAuth.CTrackInfoCollection = destList

		' Nothing is copied and 0 is returned when intStartIndex is past the last index of
		' destList.
		If (intStartIndex < refDestList.Count) Then
			For i = intStartIndex To refDestList.Count - 1
				Select Case refDestList.Item(i).EditFlag
					Case DestCommon.CEnumDefine.EEditFlag.Registered, DestCommon.CEnumDefine.EEditFlag.Deleted
						' 測賤岆瘁凳瘍善善爵陔崝
						ReDim Preserve arrEditIndex(intEditCount)
						arrEditIndex(intEditCount) = i
						intEditCount += 1
					Case Else
						' 揭燴
				End Select
			Next

			If (intEditCount > 0) Then
				' reference, delete, update, write敦侂株劓腔杅擂蚚誧
				For Each objInfo As SrcAuth.CTrackInfo In sourceList
					Select Case objInfo.EditFlag
						Case SrcCommon.CEnumDefine.EEditFlag.Deleted, SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified
							' 盉杅擂蚚誧
							If intCount >= intEditCount Then Exit For
							' The existing destination record is overwritten in place. ConvertItem
							' replaces its TrackSetting, and also its TrackCounter when the source
							' has counters.
							ConvertItem(objInfo, refDestList.Item(arrEditIndex(intCount)))
							intCount += 1
						Case Else
							' 測弇离?
					End Select
				Next
			End If

		End If

		refDestList = Nothing

		Return intCount

	End Function

	''' <summary>
	''' Returns Nothing for a Nothing source without touching dest. Otherwise dest, created when
	''' Nothing, always gets a freshly built TrackSetting. Its TrackCounter is replaced only when
	''' the source has one, so a source without counters leaves dest's counters as they were.
	''' </summary>
	Public Shared Function ConvertItem(source As SrcAuth.CTrackInfo, dest As DestAuth.CTrackInfo) As DestAuth.CTrackInfo
		Dim i As Integer

		If (source Is Nothing) Then
			Return Nothing
		End If

		If (dest Is Nothing) Then dest = New DestAuth.CTrackInfo()
		With dest
			.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

			If Not (source.TrackCounter Is Nothing) Then
				.TrackCounter = New DestParam.CTrackCounter()
				With .TrackCounter
					.TrackID = source.TrackCounter.TrackID
					.TrackType = source.TrackCounter.TrackType

					i = 0
					' Each counter list is a new collection filled element by element in source
					' order with new counter objects.
					.TotalCounterList = New DestParam.CTypeCounterCollection
					For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
						.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
					Next i

					.CopyCounterList = New DestParam.CTypeCounterCollection
					For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
						.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
					Next i

					.PrintCounterList = New DestParam.CTypeCounterCollection
					For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
						.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
					Next i

					.ScanFaxCounterList = New DestParam.CTypeCounterCollection
					For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
						.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
					Next i

					.TotalSizeCounterList = New DestParam.CSizeCounterCollection
					For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
						.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
					Next i
				End With

			End If

			.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			.IsExecuteCounterClear = source.IsExecuteCounterClear
		End With

		Return dest

	End Function

	''' <summary>
	''' Creates dest when Nothing and copies the identity and limit fields. It then overrides the
	''' copied BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend with values derived from the
	''' V53 FunctionLimit strings.
	''' </summary>
	Public Shared Function ConvertTrackSetting(source As SrcParam.CTrackSetting, ByRef dest As DestParam.CTrackSetting) As DestParam.CTrackSetting
		If (dest Is Nothing) Then dest = New DestParam.CTrackSetting()
		With dest
			.TrackID = source.TrackID
			.TrackType = source.TrackType
			.TrackName = source.TrackName
			.TrackInfo = source.TrackInfo
			.EnableTrackPassword = source.EnableTrackPassword
			.TrackPassword = source.TrackPassword
			.AccountStop = source.AccountStop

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

			With .BoxNumberLimit
				.IsLimitOn = source.BoxNumberLimit.IsLimitOn
				.Limit = source.BoxNumberLimit.Limit
				.LimitOn = source.BoxNumberLimit.LimitOn
				.LimitValue = source.BoxNumberLimit.LimitValue
			End With

			' 僅[Color Send]善Fax Send耀隅堤

			With source.FunctionLimit
				' Any "All" among copy, print-send and print enables both colour and
				' black-and-white printing. Otherwise any "BlackOnly" enables black-and-white
				' only, and otherwise both are off. Example: EnableCopy2 "BlackOnly" with
				' EnablePrint2 "All" gives both True. Because Equals is called on the literal, a
				' Nothing value just fails to match.
				If (("All".Equals(.EnableCopy2)) OrElse ("All".Equals(.EnablePrintSend2)) OrElse ("All".Equals(.EnablePrint2))) Then
					dest.ColorPrint.IsPrint = True
					dest.BwPrint.IsPrint = True
				ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse ("BlackOnly".Equals(.EnablePrintSend2)) OrElse ("BlackOnly".Equals(.EnablePrint2))) Then
					' Copy"BlackOnly", PrintSend"All"捽坫煦祥褫牁(All->BlackOnly or BlackOnly->All)
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = True
				Else
					' Copy"None", PrintSend "None"酗僅岆瘁揤翑All
					dest.ColorPrint.IsPrint = False
					dest.BwPrint.IsPrint = False
				End If

				' Colour sending is enabled when fax send or scan is "All"; "BlackOnly" or any
				' other value turns it off.
				If ("All".Equals(.EnableFaxSend2)) OrElse ("All".Equals(.EnableScan2)) Then
					dest.ColorSend.IsSend = True
				Else
					dest.ColorSend.IsSend = False
				End If
			End With

		End With

		Return dest
	End Function

    ''' <summary>
    ''' Creates dest when Nothing and, because dest is ByRef, hands the new object back through the
    ''' argument as well as the return value. ConvertSizeCounter below follows the same pattern with
    ''' SizeCode.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
        If (dest Is Nothing) Then dest = New DestParam.CTypeCounter()
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
		End With

		Return dest

	End Function

    Public Shared Function ConvertSizeCounter(source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
        If (dest Is Nothing) Then dest = New DestParam.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function
End Class
End Namespace
