' V32 account-tracking entries are converted to V30 in two ways. CreateCollection converts every
' entry into a new list, while MoveCollection writes only edited source entries over edited slots
' of an existing V30 list. ConvertItem does the per-entry work: it calls ConvertTrackSetting for
' the limits, ConvertTypeCounter and ConvertSizeCounter for each usage counter, and
' CCommon.GetEditFlag for the flag.
Imports SrcUserAuth = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V32toV30.UserAuth
    ''' <summary>
    ''' Converts account-tracking entries, with their print limits and usage counters, from V32
    ''' to V30. Each method builds a new V30 object when given no destination, or overwrites
    ''' the one it is given.
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection) As DstUserAuth.CTrackInfoCollection
            ' Each entry gets a fresh V30 object, in source order, and an empty source gives an
            ' empty collection.
            Dim trackList As New DstUserAuth.CTrackInfoCollection
            For Each track As SrcUserAuth.CTrackInfo In sourceList
                trackList.Add(ConvertItem(track, Nothing))
            Next
            Return trackList
        End Function

        ''' <summary>
        ''' Overwrites, in order, the destination entries flagged Appended or Modified from
        ''' intStartIndex on with the source entries flagged Appended, Modified or Deleted, and
        ''' returns how many were written.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                ByRef destList As DstUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' intSlots holds the destination indices that may be overwritten and intSlotCount
            ' their number. intListIndex is both the next slot to use and the count returned.
            Dim intSlots() As Integer = Nothing
            Dim intSlotCount As Integer = 0
            Dim intListIndex As Integer = 0
            With destList
                ' A start index at or past the end leaves destList untouched and returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each slot found, keeping the
                                ' earlier indices.
                                ReDim Preserve intSlots(intSlotCount)
                                intSlots(intSlotCount) = i
                                intSlotCount += 1
                        End Select
                    Next i

                    ' With no writable slot, sourceList is never enumerated.
                    If intSlotCount > 0 Then
                        For Each track As SrcUserAuth.CTrackInfo In sourceList
                            Select Case track.EditFlag
                                ' Source entries with any other flag are skipped and use no slot.
                                ' Example: destList is flagged Appended, Registered, Modified,
                                ' Appended, Deleted, and intStartIndex is 1, so index 0 is skipped
                                ' and the slots are 2 and 3. A source flagged Registered,
                                ' Modified, Deleted, Appended then skips its first entry, writes
                                ' Modified to slot 2 and Deleted to slot 3, and stops at Appended,
                                ' returning 2.
                                Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                                    ' Edited source entries left over once the slots run out are
                                    ' dropped, and the returned count shows how many fit.
                                    If intListIndex >= intSlotCount Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' overwrites it in place and its return value can be ignored.
                                    ' A Deleted source entry leaves its slot flagged Deleted.
                                    ConvertItem(track, .Item(intSlots(intListIndex)))
                                    intListIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intListIndex
        End Function

        ''' <summary>
        ''' Here dest is ByVal, unlike in the other methods, so a new object made for Nothing is
        ''' reached only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DstUserAuth.CTrackInfo) As DstUserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DstUserAuth.CTrackInfo()
            End If

            With dest
                ' TrackSetting is always replaced by a new object rather than overwriting dest's
                ' existing one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counters, dest keeps whatever TrackCounter it already
                ' had, which for a reused slot means its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DstUserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' Each counter list is rebuilt in source order, and a Nothing list in the
                        ' source fails when it is enumerated.
                        .TotalCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.TrackCounter.TotalCounterList
                            .TotalCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .CopyCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.TrackCounter.CopyCounterList
                            .CopyCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .PrintCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.TrackCounter.PrintCounterList
                            .PrintCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .ScanFaxCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For Each counter As SrcUserAuth.Parameter.CTypeCounter In source.TrackCounter.ScanFaxCounterList
                            .ScanFaxCounterList.Add(ConvertTypeCounter(counter, Nothing))
                        Next
                        .TotalSizeCounterList = New DstUserAuth.Parameter.CSizeCounterCollection()
                        For Each counter As SrcUserAuth.Parameter.CSizeCounter In source.TrackCounter.TotalSizeCounterList
                            .TotalSizeCounterList.Add(ConvertSizeCounter(counter, Nothing))
                        Next
                    End With
                End If
                ' The edit flag and the counter clear request are copied for every entry, with or
                ' without counters.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest's TotalPrint, BwPrint, ColorPrint and ColorSend must already exist, since only
        ''' their fields are set. The track password is copied unchanged.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcUserAuth.Parameter.CTrackSetting, _
                      ByRef dest As DstUserAuth.Parameter.CTrackSetting) As DstUserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CTrackSetting()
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
            End With
            Return dest
        End Function

        ''' <summary>
        ''' The counter type and its count are copied, once for each item of every type counter
        ''' list.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, _
                      ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CTypeCounter()
            End If
            dest.CounterType = source.CounterType
            dest.Count = source.Count
            Return dest
        End Function

        ''' <summary>
        ''' Paper-size counters are copied the same way, keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, _
                      ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DstUserAuth.Parameter.CSizeCounter()
            End If
            dest.SizeCode = source.SizeCode
            dest.Count = source.Count
            Return dest
        End Function

    End Class
End Namespace
