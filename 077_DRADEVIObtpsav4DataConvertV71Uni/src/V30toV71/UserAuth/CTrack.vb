' Converts V30 track records of the user-auth data into V71 track records. CreateCollection builds
' a new V71 collection by passing each source item through ConvertItem. ConvertItem builds the
' track setting with ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter
' and ConvertSizeCounter. MoveCollection rewrites existing V71 items in place: it first collects
' the positions of flagged destination items, then fills them in order with flagged source items.
' All methods are shared and keep no state between calls.
Namespace V30toV71.UserAuth
	Public Class CTrack
		''' <summary>
		''' The output keeps the source order and count. A Nothing source item becomes a Nothing
		''' entry because ConvertItem returns Nothing for it, and a Nothing sourceList throws when
		''' enumerated.
		''' </summary>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
			' Create Collection
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection()

			' Convert Data
			For Each item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
				destList.Add(CTrack.ConvertItem(item, Nothing))
			Next

			Return destList
		End Function


		''' <summary>
		''' Pairs flagged source items with flagged destination slots, rewrites those slots in place
		''' and returns how many it wrote. Example: slots 3 and 5 at or after intStartIndex are
		''' Deleted or Modified, and the source holds three Appended, Registered or Modified items.
		''' The first two items overwrite slots 3 and 5, the third stops the loop, and 2 is
		''' returned.
		''' </summary>
		Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Check existing data
            Dim indexArr As Integer() = Nothing
            Dim updateFlag As Integer = 0
            Dim updateIndex As Integer = 0
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' indexArr grows by one element per match, so after the scan it holds
                            ' exactly updateFlag positions in ascending order; updateFlag also
                            ' serves as the count.
                            ReDim Preserve indexArr(updateFlag)
                            indexArr(updateFlag) = i
                            updateFlag += 1
                    End Select
                Next

                ' With no flagged destination slots the source list is never enumerated and the
                ' result stays 0.
                If updateFlag > 0 Then
                    For Each item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot has been filled, so extra
                                ' flagged source items are dropped and the return value never
                                ' exceeds updateFlag.
                                If updateIndex >= updateFlag Then Exit For
                                ' The item is converted into the existing destination object, so
                                ' the return value is not needed. Source items with other flags
                                ' are skipped and do not use up a slot.
                                CTrack.ConvertItem(item, destList(indexArr(updateIndex)))
                                updateIndex += 1
                        End Select
                    Next
                End If
            End If
				Return updateIndex
		End Function


		''' <summary>
		''' Fills dest in place, or a new V71 item when dest is Nothing, and returns it. A Nothing
		''' source returns Nothing without touching dest.
		''' </summary>
		Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
			If source Is Nothing Then
				Return Nothing
			End If

			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo()
			End If

			With dest
				' Passing Nothing makes ConvertTrackSetting build a new setting object, so an
				' existing dest's TrackSetting is replaced rather than updated.
				.TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)


				' When the source has no counter, dest keeps whatever TrackCounter it already had.
				' Otherwise a new counter whose five lists are rebuilt from scratch replaces it.
				If Not source.TrackCounter Is Nothing Then
					.TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackCounter()
					With .TrackCounter
						.TrackID = source.TrackCounter.TrackID
						.TrackType = source.TrackCounter.TrackType
						Dim i As Integer = 0
						.TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
						' Each counter list is copied element by element in index order, so the
						' source and destination lists end with equal counts.
						For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
							.TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
						Next

						.CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
							.CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
						Next

						.PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
							.PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
						Next

						.ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection()
						For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
							.ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
						Next

						.TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection()
						For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
							.TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
						Next

					End With
				End If
				' The V30 edit flag is translated by the V30toV71 Common helper rather than
				' copied, since the two enums are separate types.
				.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV71.Common.CCommon.GetEditFlag(source.EditFlag)
				.IsExecuteCounterClear = source.IsExecuteCounterClear

			End With

			Return dest
		End Function


		''' <summary>
		''' source must not be Nothing, because its members are read without a check. Nested
		''' settings such as TotalPrint are written into the objects dest already holds; none are
		''' created here.
		''' </summary>
		Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting()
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


				' Copy, print-send and print permissions follow the two V30 print flags. Colour
				' allowed gives "All" whatever the black-and-white flag is, black-and-white only
				' gives "BlackOnly", and neither gives "Off". Example: ColorPrint.IsPrint False
				' and BwPrint.IsPrint True yield "BlackOnly" for all three.
				With .FunctionLimit
					' reset EnableCopy2, EnablePrintSend2 and EnablePrint2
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
						.EnableCopy2 = "Off"
						.EnablePrintSend2 = "Off"
						.EnablePrint2 = "Off"
					End If


					' reset EnableFaxSend2 and EnableScan2
					If source.ColorSend.IsSend Then
						' Fax and scan never become "Off" here: the colour-send flag picks "All"
						' when set and "BlackOnly" otherwise.
						.EnableFaxSend2 = "All"
						.EnableScan2 = "All"
					Else
						.EnableFaxSend2 = "BlackOnly"
						.EnableScan2 = "BlackOnly"
					End If

				End With

				' No V30 field is read for the custom patterns; both are always disabled in the
				' converted setting.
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
		''' Copies counter type and count into dest, creating dest when it is Nothing. The ByRef
		''' parameter lets a caller's Nothing variable receive the new object. ConvertSizeCounter
		''' below does the same for size code and count.
		''' </summary>
		Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter()
			End If

			With dest
				.CounterType = source.CounterType
				.Count = source.Count
			End With

			Return dest
		End Function


		Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter()
			End If

			With dest
				.SizeCode = source.SizeCode
				.Count = source.Count
			End With

			Return dest
		End Function
	End Class
End Namespace
