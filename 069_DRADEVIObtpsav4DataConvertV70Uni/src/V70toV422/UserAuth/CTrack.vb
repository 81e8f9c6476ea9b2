' Converts user-authentication track data (track settings and usage counters) from the V70 data
' objects to the V422 ones. CreateCollection builds a new V422 collection item by item.
' MoveCollection instead writes converted V70 items into existing V422 slots whose edit flag is
' Modified or Deleted. Both go through ConvertItem, which fills a new or reused target by passing
' the settings to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. Settings are copied field by field, except the print and send permissions,
' which are worked out from the V70 function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Namespace V70toV422.UserAuth
    ''' <summary>
    ''' CTrack‚ِ•دٹ·‚·‚éƒNƒ‰ƒX
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CTrackCollection‚ج•دٹ·
        ''' </summary>
        ''' <param name="sourceList">•دٹ·Œ³ƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <returns>•دٹ·چد‚كƒRƒŒƒNƒVƒ‡ƒ“</returns>
        Public Shared Function CreateCollection(sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
            ' Each call returns a new collection and leaves sourceList unchanged; a Nothing
            ' element in sourceList becomes a Nothing entry, because ConvertItem returns Nothing
            ' for it.
            Dim vo As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
            For Each item As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V422 item, so no object
                ' is shared with any existing target.
                vo.Add(ConvertItem(item, Nothing))
            Next
            Return vo
        End Function

        ''' <summary>
        ''' CTrackCollection‚ج•دٹ·
        ''' </summary>
        ''' <param name="sourceList">•دٹ·Œ³ƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <param name="destList">•دٹ·گو‚جƒRƒŒƒNƒVƒ‡ƒ“</param>
        ''' <param name="intStartIndex">•دٹ·’†Œم‚ج“r’†”شچ†</param>
        ''' <returns>•دٹ·‚³‚ê‚½گ”</returns>
        Public Shared Function MoveCollection( _
        ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) As Integer

            ' Holds the destList indexes of the slots that may be overwritten, in ascending order.
            ' It stays Nothing until the first slot is found, which is why the copy step below
            ' first checks copyNum.
            Dim copyFromIndexList() As Integer = Nothing
            Dim copyNum As Integer = 0
            ' Counts the source items written so far; it is also the index of the next slot to
            ' fill and the return value.
            Dim moveCount As Integer = 0

            Dim i As Integer
            With destList

                ' Slots are only looked for when the start index is at most the last element. With
                ' 5 items, a start of 3 scans items 3 and 4, but a start of 5 or more does nothing
                ' and returns 0.
                If intStartIndex <= .Count - 1 Then


                    '•دٹ·‘خڈغٹOƒAƒCƒeƒ€‚ـ‚إ‚µ‚©ˆع“®‚µ‚هچç‚°‚¢
                    For i = intStartIndex To .Count - 1
                        ' Only Modified or Deleted targets count as reusable slots; items with any
                        ' other flag keep their contents.
                        Select Case .Item(i).EditFlag

                            Case Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Grows the array by one for each slot found and keeps the indexes
                                ' already stored.
                                ReDim Preserve copyFromIndexList(copyNum)
                                copyFromIndexList(copyNum) = i
                                copyNum += 1
                        End Select
                    Next

                    ' Example: with a start of 2 and dest flags at indexes 2 to 5 of Modified,
                    ' another flag, Deleted and Modified, the slots are 2, 4 and 5. If the source
                    ' holds four qualifying items, the first three go into 2, 4 and 5 in order,
                    ' the fourth is dropped, and 3 is returned.
                    If copyNum > 0 Then
                        Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo
                        For Each item In sourceList
                            Select Case item.EditFlag
                                ' Source items with any other flag are skipped and take no slot.
                                Case Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The check sits inside the matching case, so the loop ends at
                                    ' the first qualifying item found after all slots are filled.
                                    If moveCount >= copyNum Then Exit For
                                    ' The existing V422 item is passed as dest, so it is updated
                                    ' in place and the collection keeps the same object at that
                                    ' index; its EditFlag is overwritten with the source's mapped
                                    ' flag.
                                    ConvertItem(item, .Item(copyFromIndexList(moveCount)))
                                    moveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return moveCount

        End Function

        ''' <summary>
        ''' CTrackInfo‚ج•دٹ·
        ''' </summary>
        ''' <param name="source">•دٹ·Œ³ƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>•دٹ·چد‚كƒIƒuƒWƒFƒNƒg</returns>
        Public Shared Function ConvertItem(source As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo, dest As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo) As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing, and any supplied dest is then left untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' TrackSetting is always rebuilt as a new object, even when dest is reused, so any
                ' earlier setting object on dest is replaced, not updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is not assigned: a reused dest
                ' keeps its earlier counter, and a new one keeps whatever its constructor set.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType


                        Dim j As Integer = 0

                        ' Each counter list is a new collection filled in the source's order, so
                        ' counts from a reused dest never mix with the new ones.
                        .TotalCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                        Next

                        .CopyCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                        Next

                        .PrintCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                        Next

                        .ScanFaxCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                        Next

                        .TotalSizeCounterList = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With
                End If

                ' The V70 edit flag is translated through the shared CCommon helper, not copied,
                ' because the two versions use separate enum types.
                .EditFlag = Global.DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTrackSetting‚ج•دٹ·ڈˆ—‌
        ''' </summary>
        ''' <param name="source">•دٹ·Œ³ƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">•دٹ·گو‚جƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>•دٹ·چد‚كƒIƒuƒWƒFƒNƒg</returns>
        Public Shared Function ConvertTrackSetting(source As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

            ' A supplied dest is filled in place. ConvertItem always passes Nothing, so in that
            ' path a new object is created here.
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested limit objects are written into, not replaced, so they must already
                ' exist on dest.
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                Dim f As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

                ' The function limits set the final IsPrint values, replacing the ones copied
                ' above. "All" in any of the three copy or print fields wins over "BlackOnly":
                ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" turns on both colour and
                ' black-and-white. The comparison is case-sensitive, and a Nothing field matches
                ' neither value, so only the third branch applies when all three are Nothing.
                If "All".Equals(f.EnableCopy2) OrElse "All".Equals(f.EnablePrintSend2) OrElse "All".Equals(f.EnablePrint2) Then
                    ' FunctionLimit->Copy and Print‚ًAll‚ة®’ف‚µ‚½ڈêچ‡
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(f.EnableCopy2) OrElse "BlackOnly".Equals(f.EnablePrintSend2) OrElse "BlackOnly".Equals(f.EnablePrint2) Then
                    ' FunctionLimit->Copy and Print‚ًBlackOnly‚ة®’ف‚µ‚½ڈêچ‡
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' FunctionLimit->Copy and Print‚ًDisabled‚ة®’ف‚µ‚½ڈêچ‡
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Sending is either on or off. "All" in the fax or scan field turns colour send
                ' on; anything else, "BlackOnly" included, turns it off, and this replaces the
                ' IsSend value copied above.
                If "All".Equals(f.EnableFaxSend2) OrElse "All".Equals(f.EnableScan2) Then
                    ' FunctionLimit->Send and Scan‚ًAll‚ة®’ف‚µ‚½ڈêچ‡
                    dest.ColorSend.IsSend = True
                Else
                    ' FunctionLimit->Send and Scan‚ًDisabled‚ة®’ف‚µ‚½ڈêچ‡ ’چپBlackOnly‚حژç‚è“¾‚¢‚ؤ‚¢‚¢
                    dest.ColorSend.IsSend = False
                End If

                f = Nothing

                Return dest

            End With

        End Function

        ''' <summary>
        ''' CTypeCounter‚ج•دٹ·ڈˆ—‌
        ''' </summary>
        ''' <param name="source">•دٹ·Œ³ƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">•دٹ·گو‚جƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>•دٹ·چد‚كƒIƒuƒWƒFƒNƒg</returns>
        Public Shared Function ConvertTypeCounter(source As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            ' Both counter converters reuse a supplied dest and, through ByRef, pass a newly
            ' created one back to the caller's variable; only the type or size code and the count
            ' are copied.
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter‚ج•دٹ·ڈˆ—‌
        ''' </summary>
        ''' <param name="source">•دٹ·Œ³ƒIƒuƒWƒFƒNƒg</param>
        ''' <param name="dest">•دٹ·گو‚جƒIƒuƒWƒFƒNƒg</param>
        ''' <returns>•دٹ·چد‚كƒIƒuƒWƒFƒNƒg</returns>
        Public Shared Function ConvertSizeCounter(source As Global.DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter, with the size code in place of the counter
            ' type.
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
