' Converts V72 user-authentication track records, with their settings and counters, into the V41
' object model. CreateCollection builds a new V41 list. MoveCollection instead writes V72 entries
' into existing V41 slots flagged Deleted or Modified. Both go through ConvertItem, which hands
' off to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter fills the
' destination it is given, or creates one when given Nothing, and returns it; all members are
' Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Namespace V72toV41.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' CollectionTo
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' Source order is kept. A Nothing item in sourceList becomes a Nothing entry, because
            ' ConvertItem returns Nothing for it. sourceList itself must not be Nothing, or the
            ' For Each throws.
            Dim destList As New DataObjectV41.Device.UserAuth.CTrackInfoCollection
            For Each value As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a new V41 object for every item.
                destList.Add(CTrack.ConvertItem(value, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Collection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the destList positions that may be overwritten, grown one element at a time
            ' with ReDim Preserve; it stays Nothing when no position qualifies.
            Dim arrOldIndex() As Integer = Nothing
            Dim intIndex As Integer = 0
            Dim i As Integer = 0

            ' Returns 0 and changes nothing unless intStartIndex is at most Count - 1, so a start
            ' beyond the last slot writes no entries.
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    For i = intStartIndex To destList.Count - 1
                        ' These flags come from the V41 enum, and only Deleted or Modified slots
                        ' are reused. For example, with intStartIndex 2 and flags Modified,
                        ' Registered, Deleted at positions 2 to 4, arrOldIndex becomes {2, 4}.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrOldIndex(intIndex)
                                arrOldIndex(intIndex) = i
                                intIndex = intIndex + 1
                        End Select
                    Next
                    ' intIndex is reset so it now counts slots written, which is the return value.
                    ' With arrOldIndex {2, 4} and three qualifying source entries, the first two
                    ' go into slots 2 and 4, and the loop exits at the third, returning 2.
                    If intIndex > 0 Then
                        intIndex = 0
                        For Each PrintTime As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case PrintTime.EditFlag
                                ' Only source entries flagged Nothing, Add or Renew are written;
                                ' others are skipped and use no slot. Entries left over once the
                                ' collected slots run out are not written.
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If intIndex >= arrOldIndex.Length Then Exit For
                                    ' ConvertItem writes into the existing slot object in place,
                                    ' so the slot keeps the same object and the returned reference
                                    ' is not needed.
                                    CTrack.ConvertItem(PrintTime, .Item(arrOldIndex(intIndex)))
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End With
            End If
            ' Zero when no slot qualified or no source entry matched, otherwise the number of
            ' slots overwritten.
            Return intIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source and leaves dest untouched. TrackSetting is always
        ''' replaced by a new object. TrackCounter is rebuilt only when the source has one, so a
        ''' reused dest otherwise keeps its earlier TrackCounter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.CTrackInfo
            End If
            With dest
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV41.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        ' Each counter list is a new collection rather than added to, so the
                        ' result holds exactly the source entries in source order. The source
                        ' lists must not be Nothing, since their Count is read without a check.
                        .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than assigned
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' source must not be Nothing, because its members are read without a check. Nested objects
        ''' such as TotalPrint are written into, not created, so a newly made dest relies on its
        ''' constructor to supply them.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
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
                    ' The IsPrint values copied here and for ColorPrint are overwritten further
                    ' down from FunctionLimit.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' This copied value is likewise overwritten by the fax and scan test below.
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With source.FunctionLimit
                    ' The string tests are case-sensitive, and a Nothing value simply fails to
                    ' match. "All" in any of the three fields is checked before "BlackOnly". So
                    ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" turns on both IsPrint
                    ' flags. Only "BlackOnly" values give black-and-white alone, and anything else
                    ' turns both off.
                    If ("All".Equals(.EnableCopy2)) OrElse _
                       ("All".Equals(.EnablePrintSend2)) OrElse _
                       ("All".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf ("BlackOnly".Equals(.EnableCopy2)) OrElse _
                      ("BlackOnly".Equals(.EnablePrintSend2)) OrElse _
                      ("BlackOnly".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Colour sending is on only when fax send or scan is "All"; any other value,
                    ' including "BlackOnly", turns it off.
                    If ("All".Equals(.EnableFaxSend2)) OrElse _
                     ("All".Equals(.EnableScan2)) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' Callers here pass a Nothing literal, so the new object comes back through the return
            ' value; the ByRef update reaches a caller only when it passes a variable.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, and source must likewise not be Nothing because
            ' its fields are read without a check.
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
