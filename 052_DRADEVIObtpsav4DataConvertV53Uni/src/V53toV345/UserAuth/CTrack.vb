' Converts track entries, each made of a track setting and its counters, from V53 to V345.
' CreateCollection builds a new V345 collection through ConvertItem. MoveCollection instead
' overwrites existing V345 entries in place, pairing selected destination slots with selected
' source entries in order. ConvertItem fills a given or new destination, using
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts and
' CCommon.GetEditFlag for the flag.
Namespace V53toV345.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection

        ' Each source item is converted into a fresh object, because Nothing is passed as the
        ' destination; a Nothing source item becomes a Nothing entry, since ConvertItem returns
        ' Nothing for it.
        Dim destCollection As New DataObjectV345.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            destCollection.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destCollection
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Only the elements of destList are
    ''' changed in place; the ByRef list itself is never replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim indexArray() As Integer = Nothing
        Dim i As Integer = 0
        Dim index As Integer = 0
        Dim moveCount As Integer = 0
        ' Returns 0 without touching destList unless intStartIndex is below destList.Count.
        If intStartIndex < destList.Count Then

            ' Example: destination flags Registered, Modified, Appended, Modified with
            ' intStartIndex 1 give indexArray {1, 2, 3} and index 3.
            For i = intStartIndex To destList.Count - 1

                Select Case destList(i).EditFlag
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified,
                         DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The array grows by one per matching slot, so index ends as the count of
                        ' collected slots.
                        ReDim Preserve indexArray(index)
                        indexArray(index) = i
                        index = index + 1
                End Select
            Next

            If index > 0 Then
                ' Each Added, Edited or NoEdit source item overwrites the next collected slot.
                ' Items with other flags are skipped and use no slot. Once every slot is filled,
                ' the loop stops and the remaining such items are not moved.
                For Each sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                    ' Example with those 3 slots: source flags Appended, Deleted, Registered,
                    ' Modified, Appended fill slots 1, 2 and 3 from source items 0, 2 and 3, then
                    ' the last Appended hits the limit and 3 is returned.
                    Select Case sourceItem.EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified,
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            If moveCount >= index Then Exit For
                            ' The existing destination object is updated in place, so its returned
                            ' reference is not needed; its edit flag and track setting are
                            ' replaced from the source.
                            ConvertItem(sourceItem, destList(indexArray(moveCount)))
                            moveCount = moveCount + 1
                    End Select
                Next
            End If
        End If
        Return moveCount
    End Function

    ''' <summary>
    ''' With a non-null dest, the object is filled in place and members not written here keep their
    ''' old values; a Nothing source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

        Dim i As Integer

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new setting object, so the old
            ' TrackSetting is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counters, the destination's existing TrackCounter is left as
            ' it was, which matters when MoveCollection reuses an entry.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV345.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each counter list is rebuilt from empty, so its count and order match the
                    ' source exactly; every source counter list must be non-null.
                    .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The edit flag and counter-clear setting are copied whether or not counters were
            ' present.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Source must be non-null, since its members are read directly. The nested objects such as
    ''' TotalPrint and BwPrint are written in place, so they must already exist on dest; because
    ''' dest is ByRef, a caller's Nothing variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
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

            ' The IsPrint values copied here, and IsSend below, are overwritten further down from
            ' the function limit strings, so those strings decide the final values.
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

            Dim funcLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

            ' "All" in any of the three fields wins over "BlackOnly". For example, EnableCopy2
            ' "BlackOnly" with EnablePrint2 "All" sets both flags True. The comparison is
            ' case-sensitive, and a Nothing value simply does not match.
            If "All".Equals(funcLimit.EnableCopy2) OrElse _
                "All".Equals(funcLimit.EnablePrintSend2) OrElse _
                "All".Equals(funcLimit.EnablePrint2) Then

                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(funcLimit.EnableCopy2) OrElse _
                "BlackOnly".Equals(funcLimit.EnablePrintSend2) OrElse _
                "BlackOnly".Equals(funcLimit.EnablePrint2) Then

                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                ' Any other value, including Nothing or an empty string in all three fields,
                ' disables both colour and black-and-white printing.
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Colour sending is enabled only by "All" in fax send or scan; "BlackOnly" in these
            ' fields gives False.
            If "All".Equals(funcLimit.EnableFaxSend2) OrElse _
                "All".Equals(funcLimit.EnableScan2) Then

                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into the given object, or into a new one when dest is
    ''' Nothing; source must be non-null.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying size code and count; a Nothing dest is replaced
    ''' through the ByRef parameter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
