' Converts V41 user-auth CTrackInfo records, with their settings and counters, into the matching
' V60 objects. CreateCollection builds a new V60 collection by passing each source entry through
' ConvertItem. MoveCollection instead fills existing destination entries in place. ConvertItem
' hands the setting block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, then maps the edit flag through CCommon.GetEditFlag. All methods are Shared
' and keep no state between calls.
Namespace V41toV60.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Works in two passes: it first collects the indices of destination entries from
        ''' intStartIndex on that are flagged Appended or Modified, then copies flagged source
        ''' entries into them in order. It returns how many were copied. For example, five
        ''' destination entries with intStartIndex 2, where only entries 2 and 4 are flagged, give
        ''' slots {2, 4}. Three flagged source entries then fill entries 2 and 4 and return 2.
        ''' destList is never reassigned, only its items are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intFromID As Integer
            Dim intDestIDCount As Integer = 0
            Dim arrDestIDList As Integer() = Nothing
            Dim intSuccessCount As Integer = 0

            With destList
                ' Nothing is converted unless intStartIndex is at most .Count - 1; otherwise 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then

                    ' Destination entries before intStartIndex, and those with any other flag, are
                    ' never written to.
                    For intFromID = intStartIndex To .Count - 1
                        Select Case .Item(intFromID).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, so its length always
                                ' equals intDestIDCount.
                                ReDim Preserve arrDestIDList(intDestIDCount)
                                arrDestIDList(intDestIDCount) = intFromID
                                intDestIDCount += 1
                            Case Else
                        End Select
                    Next

                    ' With no writable slot the source list is not scanned at all, and the
                    ' function returns 0.
                    If intDestIDCount > 0 Then
                        ' Source entries with other flags are skipped and use up no slot. A source
                        ' entry flagged Deleted does take a slot, even though the slots come only
                        ' from Appended or Modified destination entries.
                        For Each item As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Source entries flagged Add, Modify or Delete are paired by
                                    ' order with the collected destination slots; those left over
                                    ' once the intDestIDCount slots are used are not moved. The
                                    ' existing destination object is filled in place, so the
                                    ' return value is not needed.
                                    If intSuccessCount >= intDestIDCount Then Exit For
                                    ConvertItem(item, .Item(arrDestIDList(intSuccessCount)))
                                    intSuccessCount += 1
                            End Select
                        Next
                    End If

                End If
            End With

            Return intSuccessCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. dest is ByVal, so a CTrackInfo created here for a
        ''' Nothing dest reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV60.Device.UserAuth.CTrackInfo) As DataObjectV60.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CTrackInfo
            Dim intIndex As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a fresh setting object, so
                ' dest's earlier TrackSetting instance is replaced, not updated.
                ' ConvertTrackSetting reads source members without checking them, so
                ' source.TrackSetting must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter block, dest keeps whatever TrackCounter it
                ' already had.
                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object is built each time, so the five counter lists are
                    ' rebuilt from the source rather than merged with dest's old values. Each
                    ' source list must be non-null, since its Count is read.
                    .TrackCounter = New DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0

                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The V41 edit flag is mapped by GetEditFlag, not copied, because the two versions
                ' use separate enum types.
                .EditFlag = DataConvertV60.UnityToUnity.V41toV60.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        '------------------------------------------------------------------------------------------
        '   TRACK SETTING
        '------------------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a setting object created here is also written back to the caller's
            ' variable. It is returned as well.
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTrackSetting()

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
                    ' The three print-related V60 limits come from the two V41 IsPrint flags.
                    ' Colour allowed gives "All" whatever the B/W flag is. Only B/W allowed gives
                    ' "BlackOnly". Neither allowed gives "Off". For example, ColorPrint.IsPrint
                    ' True with BwPrint.IsPrint False gives "All".
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and scan depend only on ColorSend.IsSend. They are never set to
                    ' "Off", only to "All" or "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' V41 has no custom patterns to carry over, so both pattern blocks are always
                ' disabled whatever the source holds.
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
        ''' Copies only CounterType and Count. dest is ByRef, so a counter created for a Nothing
        ''' dest is also written back to the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, but keyed by SizeCode instead of counter type.
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Produces exactly one output entry per source entry, in source order, with no filtering
        ''' by edit flag. A Nothing source entry becomes a Nothing entry, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV60.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV60.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

    End Class
End Namespace
