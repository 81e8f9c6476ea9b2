' Converts user-authentication track data from DataObjectV72 objects into DataObjectV422 objects.
' CreateCollection builds a new destination list by running ConvertItem on each source item.
' MoveCollection instead writes source data into existing destination items that are flagged as
' modified. ConvertItem does the per-item work: it builds a fresh track setting through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter


Namespace V72toV422.UserAuth
    Public Class CTrack

#Region "Collection"
        ''' <summary>
        ''' Create object DataObjectV422 list from DataObjectV72 list.
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DataObjectV422.Device.UserAuth.CTrackInfoCollection
            ' The order of sourceList is kept. A Nothing source item converts to Nothing, and that
            ' value is still passed to Add, so one Add happens for every enumerated item.
            Dim destList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                'Get DataObjectV422 items 
                destList.Add(CTrack.ConvertItem(item, Nothing))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Update data of collection
        ''' </summary>
        ''' <param name="sourceList">DataObjectV72 list want get data</param>
        ''' <param name="destList">DataObjectV422 list need set data to</param>
        ''' <param name="intStartIndex">Start index in destList to set data</param>
        ''' <returns>The number of updated item in destList</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Holds the destination indexes whose EditFlag is Modified. It grows one slot at a
            ' time through ReDim Preserve and stays Nothing when no item matches.
            Dim lstIntModifyIndex() As Integer = Nothing
            Dim intModifyCount As Integer = 0
            Dim intUpdateItemCount As Integer = 0
            Dim intCount As Integer

            With destList

                ' With intStartIndex past the last index (Count - 1), Exit Function returns
                ' the Integer default 0 and destList is left unchanged; for example, with Count 5
                ' only start indexes 0 to 4 go on.
                If intStartIndex >= .Count Then
                    Exit Function
                End If

                ' Get modify record list
                For intCount = intStartIndex To .Count - 1
                    ' Only items from intStartIndex onward are scanned. Both case values name
                    ' Modified, so Modified is the only flag collected. Example: with start 2 and
                    ' Count 5, if items 2 and 4 are Modified, the indexes are {2, 4} and
                    ' intModifyCount is 2.
                    Select Case .Item(intCount).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve lstIntModifyIndex(intModifyCount)
                            lstIntModifyIndex(intModifyCount) = intCount
                            intModifyCount = intModifyCount + 1
                        Case Else
                    End Select
                Next

                ' Update data
                If intModifyCount > 0 Then
                    ' Source items are matched to the collected destination indexes by position,
                    ' not by any key. The first qualifying source item goes into the first
                    ' modified destination slot, the second into the second, and so on.
                    For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList

                        Select Case item.EditFlag
                            ' Modified and Appended source items qualify. Any other source item is
                            ' skipped and uses up no destination slot.
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Update data
                                If intUpdateItemCount >= intModifyCount Then
                                    Exit For
                                End If
                                ' ConvertItem writes into the existing destination object in
                                ' place, so the destList element is changed rather than replaced,
                                ' and the returned reference is not needed.
                                ConvertItem(item, .Item(lstIntModifyIndex(intUpdateItemCount)))
                                intUpdateItemCount = intUpdateItemCount + 1
                            Case Else
                                'nop
                        End Select
                    Next
                End If
            End With

            ' The count of overwritten destination items. It is lower than intModifyCount when the
            ' source holds fewer qualifying items than there are modified slots.
            Return intUpdateItemCount
        End Function
#End Region

#Region "Item"
        ''' <summary>
        ''' Create/Update DataObjectV422 item from DataObjectV72 object.
        ''' </summary>
        ''' <param name="source">DataObjectV72 item</param>
        ''' <param name="dest">DataObjectV422 item (dest is nothing in case Create, Exist in case Update)</param>
        ''' <returns>Update DataObjectV422 item</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                                     ByVal dest As DataObjectV422.Device.UserAuth.CTrackInfo) As DataObjectV422.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Creating the object when dest is Nothing lets this one method serve both
            ' CreateCollection, which passes Nothing, and MoveCollection, which passes an existing
            ' item.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Passing Nothing means a new CTrackSetting always replaces any setting already on
                ' dest, instead of updating it.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                ' Otherwise a new counter object replaces it, and each list below is rebuilt from
                ' scratch in source order.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV422.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intI As Integer = 0

                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' With an empty source list, Count - 1 is -1, so the loop body never runs
                        ' and the new collection stays empty.
                        For intI = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intI), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intI), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intI), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intI = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intI), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intI = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intI), Nothing))
                        Next
                    End With

                End If

                ' The edit flag is translated between the two enum types by
                ' Common.CCommon.GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies track settings field by field. Because dest is ByRef, a Nothing passed in is
        ''' replaced by the new object in the caller's variable as well as being returned.
        ''' Sub-objects such as TotalPrint and BwPrint are assigned through, not created, so they
        ''' must already exist on dest.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit

                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit

                .ColorSend.IsSend = source.ColorSend.IsSend

                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' The FunctionLimit strings set the final IsPrint values, overwriting those copied
            ' from BwPrint and ColorPrint above. If any of the three copy or print options is
            ' "All", both colour and black-and-white printing are enabled. Otherwise, if any is
            ' "BlackOnly", only black-and-white is enabled. Otherwise both are off. Example:
            ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True, because "All" is
            ' tested first.
            With source.FunctionLimit
                ' The literal is used as the receiver of Equals, so a Nothing option compares as
                ' False instead of throwing, and the match is case-sensitive.
                If "All".Equals(.EnableCopy2) OrElse _
                    "All".Equals(.EnablePrintSend2) OrElse _
                    "All".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                        "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                        "BlackOnly".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is on only when fax send or scan is "All". This replaces the
                ' IsSend value copied from ColorSend.
                If "All".Equals(.EnableFaxSend2) OrElse _
                   "All".Equals(.EnableScan2) Then

                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. ByRef
        ''' lets the caller's variable receive the new object.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                     ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, but for size-coded counters: SizeCode
        ''' and Count are copied into dest, which is created when Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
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
