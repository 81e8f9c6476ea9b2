' Converts track information from the V53 user-auth model to the V31 model. CreateCollection
' builds a new V31 collection with one item per source item. MoveCollection writes source items
' into existing V31 entries from a start index and returns how many it wrote. Both go through
' ConvertItem, which fills a new or given V31 item using ConvertTrackSetting for the settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter list. ConvertTrackSetting also derives
' the V31 print and send permissions from the V53 function limit strings, overriding the values it
' has just copied.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V31Common = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common


Namespace V53toV31.UserAuth

    Public Class CTrack


        ''' <summary>
        ''' Output keeps the source order and count; a Nothing source item adds a Nothing entry,
        ''' because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V53.CTrackInfoCollection) As V31.CTrackInfoCollection

            Dim retList As New V31.CTrackInfoCollection
            For Each item As V53.CTrackInfo In sourceList
                retList.Add(ConvertItem(item))
            Next

            Return retList

        End Function


        ''' <summary>
        ''' Returns the number of items written. Example: with intStartIndex = 2 and destList flags
        ''' Modified, Registered, Deleted at 2, 3 and 4, the slots are 2 and 4; source flags
        ''' Registered, Appended, Modified, Deleted write item 1 into slot 2 and item 2 into slot 4,
        ''' then stop at item 3 and return 2. destList is ByRef but is never reassigned; its items
        ''' are changed in place.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V53.CTrackInfoCollection, _
                                            ByRef destList As V31.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim index As Integer
            ' Grows one element per eligible slot through ReDim Preserve and stays Nothing when
            ' none qualify; the intCount > 0 check keeps it from being indexed in that case.
            Dim intIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intVariableCount As Integer = 0
            ' First pass collects the destination slots from intStartIndex on that are flagged
            ' Delete or Update. Second pass writes each source item flagged New_, Delete or Update
            ' into the next slot, in order, until the slots are used.
            With destList
                ' An empty destList, or a start past the last index, skips all work and returns 0.
                If intStartIndex <= .Count - 1 Then
                    For index = intStartIndex To .Count - 1

                        ' The empty Deleted and Modified cases fall out of the Select so the index
                        ' is recorded; every other flag, Appended included, takes Continue For.
                        Select Case .Item(index).EditFlag()
                            Case V31Common.CEnumDefine.EEditFlag.Deleted
                            Case V31Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve intIndex(intCount)
                        intIndex(intCount) = index
                        intCount = intCount + 1
                    Next index

                    If intCount > 0 Then
                        For Each item As V53.CTrackInfo In sourceList

                            ' Source items flagged Registered, NotRegistered, OnError or
                            ' OnErrorDuplicate are not moved and use up no slot.
                            Select Case item.EditFlag()
                                Case V53Common.CEnumDefine.EEditFlag.Appended, _
                                        V53Common.CEnumDefine.EEditFlag.Deleted, _
                                        V53Common.CEnumDefine.EEditFlag.Modified

                                    ' Checked before writing, so source items beyond the slot
                                    ' count are left out and intIndex is never read past its end.
                                    If intVariableCount >= intCount Then Exit For
                                    ' ConvertItem receives the existing slot object and overwrites
                                    ' its fields, so the returned reference can be dropped.
                                    ConvertItem(item, .Item(intIndex(intVariableCount)))
                                    intVariableCount = intVariableCount + 1
                            End Select
                        Next item

                    End If
                End If
            End With

            Return intVariableCount

        End Function

        Public Shared Function ConvertItem(ByVal source As V53.CTrackInfo, _
                                            Optional ByVal dest As V31.CTrackInfo = Nothing) As V31.CTrackInfo

            ' A Nothing source returns Nothing and leaves any passed-in dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New V31.CTrackInfo
            End If

            With dest
                ' Settings are always replaced by a new object, because no dest is passed;
                ' source.TrackSetting is read without a Nothing check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting)

                ' With no source counter, dest keeps the TrackCounter it already had; for a slot
                ' reused by MoveCollection, that is its old counter.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V31.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCounter As Integer = 0

                        ' Each list is recreated rather than appended to, so a reused dest never
                        ' keeps its earlier counters; the source lists are read without a Nothing
                        ' check.
                        .TotalCounterList = New V31.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter _
                                    (source.TrackCounter.TotalCounterList.Item(intCounter)))
                        Next intCounter

                        .CopyCounterList = New V31.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter _
                                    (source.TrackCounter.CopyCounterList.Item(intCounter)))
                        Next intCounter

                        .PrintCounterList = New V31.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter _
                                    (source.TrackCounter.PrintCounterList.Item(intCounter)))
                        Next intCounter

                        .ScanFaxCounterList = New V31.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter _
                                    (source.TrackCounter.ScanFaxCounterList.Item(intCounter)))
                        Next intCounter

                        .TotalSizeCounterList = New V31.Parameter.CSizeCounterCollection
                        For intCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter _
                                    (source.TrackCounter.TotalSizeCounterList.Item(intCounter)))
                        Next intCounter
                    End With
                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable also receives the new object
        ''' through it; ConvertItem passes none and uses only the return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V53.Parameter.CTrackSetting, _
                                            Optional ByRef dest As V31.Parameter.CTrackSetting = Nothing) As V31.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New V31.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' TotalPrint and the blocks below write into sub-objects of dest, which must
                ' already exist on a newly constructed CTrackSetting.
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

                ' The IsPrint and IsSend values copied above are always replaced here from the
                ' function limit strings.
                With source.FunctionLimit()

                    Dim enable As Boolean = False
                    ' "All" in any of copy, print-send or print allows both color and
                    ' black-and-white printing; failing that, "BlackOnly" in any of them allows
                    ' black-and-white only; otherwise neither is allowed. Example: EnableCopy2 =
                    ' "BlackOnly" with EnablePrint2 = "All" allows both, because the "All" test
                    ' runs first.
                    If "All".Equals(.EnableCopy2) OrElse _
                        "All".Equals(.EnablePrintSend2) OrElse _
                            "All".Equals(.EnablePrint2) Then
                        enable = True
                    End If
                    If enable Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    Else

                        enable = False
                        If "BlackOnly".Equals(.EnableCopy2) OrElse _
                            "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                                "BlackOnly".Equals(.EnablePrint2) Then
                            enable = True
                        End If

                        If enable Then
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = True
                        Else
                            dest.ColorPrint.IsPrint = False
                            dest.BwPrint.IsPrint = False
                        End If
                    End If

                    ' Color send is on only when fax send or scan is "All"; "BlackOnly" counts as
                    ' off. The comparisons are case-sensitive, and a Nothing property just fails
                    ' to match.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                        "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count, creating dest when it is Nothing; source is read
        ''' without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V53.Parameter.CTypeCounter, _
                                                Optional ByRef dest As V31.Parameter.CTypeCounter = Nothing) As V31.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V31.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Same shape as ConvertTypeCounter, for size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V53.Parameter.CSizeCounter, _
                                                    Optional ByRef dest As V31.Parameter.CSizeCounter = Nothing) As V31.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V31.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With


            Return dest
        End Function

    End Class
End Namespace
