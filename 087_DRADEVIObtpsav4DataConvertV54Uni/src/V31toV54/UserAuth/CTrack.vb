' Converts user-authentication track records from the v3 data objects into the v4 data objects.
' CreateCollection builds a new v4 collection from fresh objects, while MoveCollection overwrites
' chosen items already in a v4 collection. Both go through ConvertItem, which hands the settings
' to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Every
' method is Shared and keeps no state between calls.
Option Strict Off
Option Explicit On

Imports System

Namespace V31toV54.UserAuth
	Public Class CTrack

#Region "Interface Function"

		''' <summary>
		''' Each source item becomes a new v4 object, kept in source order. A Nothing entry in the
		''' source list is added as Nothing, because ConvertItem returns Nothing for it.
		''' </summary>
		Public Shared Function CreateCollection( _
			ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection _
			) As v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection

			Dim destList As New v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection

			For Each sourceItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(ConvertItem(sourceItem, Nothing))
			Next sourceItem
			Return destList

		End Function

		''' <summary>
		''' Works in two passes. The first pass collects the indexes, from intStartIndex onward, of
		''' destination items flagged Registered or Deleted. The second pass writes each source item
		''' flagged Registered, Appended or Modified into those slots, in order. For example,
		''' destination flags [Registered, Appended, Deleted] from the start index give two slots.
		''' Three Modified source items then fill both slots, and the method returns 2.
		''' </summary>
		Public Shared Function MoveCollection( _
			ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
			ByRef destList As v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
			ByVal intStartIndex As Integer _
			) As Integer

			Dim i As Integer
			Dim intDestCount As Integer
			Dim intDestIndex() As Integer = Nothing

			intDestCount = CInt(0)

			Dim intSetCount As Integer = CInt(0)

			With destList
				' Runs only when intStartIndex is at or before the last destination item;
				' otherwise nothing is overwritten and 0 is returned.
				If intStartIndex <= .Count - 1 Then
					For i = intStartIndex To .Count - 1
						Select Case .Item(i).EditFlag
							Case v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
								' The index array grows by one element for each matching
								' destination item.
								ReDim Preserve intDestIndex(intDestCount)
								intDestIndex(intDestCount) = i
								intDestCount = intDestCount + 1
							Case Else
						End Select
					Next i
					If intDestCount > 0 Then
						For Each sourceItem As v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
							Select Case sourceItem.EditFlag
								Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
									' This check comes before the write, so the code never reads
									' past the collected indexes. Any source items left over are
									' ignored.
									If intSetCount >= intDestCount Then Exit For
									' The existing destination object is filled in place, so the
									' returned reference is not needed.
									ConvertItem(sourceItem, .Item(intDestIndex(intSetCount)))
									intSetCount = intSetCount + 1
								Case Else
							End Select
						Next sourceItem
					End If

				End If
			End With

			Return intSetCount

		End Function

		''' <summary>
		''' Returns Nothing for a Nothing source. When dest is given, it is updated and returned;
		''' otherwise a new object is created.
		''' </summary>
		Public Shared Function ConvertItem( _
			ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, _
			ByVal dest As v4.DataObjectV54.Device.UserAuth.CTrackInfo _
			) As v4.DataObjectV54.Device.UserAuth.CTrackInfo

			If source Is Nothing Then Return Nothing
			If dest Is Nothing Then dest = New v4.DataObjectV54.Device.UserAuth.CTrackInfo

			Dim i As Integer
			With dest
				' TrackSetting is always replaced with a new object rather than written into the
				' existing one.
				.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
				' With no source counter, a dest that was passed in keeps its current TrackCounter
				' untouched.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						'TotalCounter
						i = 0
						.TotalCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
						' Each counter list is replaced by a new collection. An empty source list
						' leaves it empty, but the source lists themselves must not be Nothing.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add( _
							ConvertTypeCounter( _
							source.TrackCounter.TotalCounterList(i), Nothing))
						Next i

						'CopyCounter
						.CopyCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add( _
							ConvertTypeCounter( _
							source.TrackCounter.CopyCounterList(i), Nothing))
						Next i

						'PrintCounter
						.PrintCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add( _
							ConvertTypeCounter( _
							source.TrackCounter.PrintCounterList(i), Nothing))
						Next i

						'ScanFaxCounter
						.ScanFaxCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add( _
							ConvertTypeCounter( _
							source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next i

						'SizeTotal
						.TotalSizeCounterList = New v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add( _
							ConvertSizeCounter( _
							source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next i
					End With
				End If

				' The v3 edit flag is mapped to its v4 value, not copied across directly.
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest

		End Function


		''' <summary>
		''' Source is read without a Nothing check, so it must not be Nothing. Fields that exist
		''' only in v4 are set from v3 flags or given fixed values.
		''' </summary>
		Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
			ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting

			If dest Is Nothing Then dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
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

				With .FunctionLimit
					' Copy, print-send and print are set to "All" whenever colour printing is
					' allowed, whatever the B/W flag. They become "BlackOnly" when only B/W
					' printing is allowed. For example, ColorPrint.IsPrint False and
					' BwPrint.IsPrint True give "BlackOnly".
					If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
						.EnableCopy2 = "BlackOnly"
						.EnablePrintSend2 = "BlackOnly"
						.EnablePrint2 = "BlackOnly"
					ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
						.EnableCopy2 = "All"
						.EnablePrintSend2 = "All"
						.EnablePrint2 = "All"
					Else
						' Neither colour nor B/W printing is allowed, so all three functions are
						' switched off.
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If
					' Fax send and scan never become "Off". Colour send allowed gives "All";
					' otherwise they are limited to "BlackOnly".
					If source.ColorSend.IsSend Then
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If
				End With

				' Neither the copy nor the scan custom pattern has a v3 source, so both are always
				' disabled.
				With .CopyCustomPattern
					.IsEnable = False
				End With

				With .ScanCustomPattern
					.IsEnable = False
				End With

			End With


			Return dest

		End Function

		''' <summary>
		''' Copies the counter type and count. When dest is Nothing, a new object is created, and
		''' because dest is ByRef the caller's variable receives it too.
		''' </summary>
		Public Shared Function ConvertTypeCounter( _
			ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
			ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
			) As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
				If dest Is Nothing Then
					dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
				End If
				With dest
					.CounterType = source.CounterType
					.Count = source.Count

				End With
				Return dest
		End Function
		''' <summary>
		''' Works the same way as ConvertTypeCounter, but copies the size code and count.
		''' </summary>
		Public Shared Function ConvertSizeCounter( _
			ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
			ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
			) As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
				If dest Is Nothing Then
					dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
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
