' Converts user-authorization track records from the v72 data objects into the v31 data objects,
' either as a fresh list or by overwriting chosen items of an existing v31 list. CreateCollection
' and MoveCollection both hand each record to ConvertItem, which builds or refills one v31 record.
' ConvertItem copies the record's settings through ConvertTrackSetting and its counter lists
' through ConvertTypeCounter and ConvertSizeCounter. Edit flags steer the move path: only source
' and destination items in certain edit states are paired, and each record's own flag is mapped
' through CCommon.GetEditFlag. All members are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV31.Common

Namespace V72toV31.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Create v31 object from v72 object.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection) As psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            Dim destList As New psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            ' The output keeps source order with one entry per source item, and passing Nothing as
            ' dest makes ConvertItem allocate a new record each time. A Nothing source item yields
            ' Nothing, which is still added, so the output count matches the source count.
            For Each source As psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Move edited items of v72 object to v31 object.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Grows by one slot per matching destination item through ReDim Preserve and holds
            ' their positions in ascending order. Count is its length, and i counts the items
            ' written, which is also the return value.
            Dim indexes() As Integer = Nothing
            Dim count As Integer = 0
            Dim i As Integer = 0
            With destList
                ' Runs only when intStartIndex is at or below the last index. When it is beyond
                ' the last index, nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For n As Integer = intStartIndex To .Count - 1
                        ' Example: with intStartIndex 1 and destination flags Modified, some other
                        ' flag, Deleted, Modified, index 0 is skipped, index 1 does not match, and
                        ' indexes 2 and 3 are collected, so count becomes 2.
                        Select Case .Item(n).EditFlag
                            Case psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve indexes(count)
                                indexes(count) = n
                                count = count + 1
                        End Select
                    Next
                    If count > 0 Then
                        For Each source As psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            ' Continuing the example, sources flagged Appended, Modified,
                            ' Registered, Deleted send Appended to item 2 and Registered to item
                            ' 3. Modified is passed over, and Deleted stops the loop because i has
                            ' reached 2, so 2 is returned.
                            Select Case source.EditFlag
                                Case psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Pairing is by position: the i-th source flagged NoEdt, Add
                                    ' or Delete overwrites the i-th destination item flagged
                                    ' Update or Delete. Sources left over once the collected indexes
                                    ' run out are not written.
                                    If i >= count Then Exit For
                                    ' The destination record is filled in place, so the collection
                                    ' sees the change without the return value being stored. Its
                                    ' TrackSetting and counter lists are replaced with new objects
                                    ' rather than edited.
                                    ConvertItem(source, .Item(indexes(i)))
                                    i = i + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The number of destination items overwritten. It is 0 when the start index is past
            ' the end or when no destination item from the start index on is flagged Modified or
            ' Deleted.
            Return i
        End Function

        ''' <summary>
        ''' Move a item of v72 TrackInfo to v31 TrackInfo.
        ''' </summary>
        ''' <param name="source">Source of v72 TrackInfo</param>
        ''' <param name="dest">Destination of v31 TrackInfo</param>
        ''' <returns>v31 TrackInfo</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) As psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
            ' A Nothing source produces Nothing even when dest was supplied, and that dest is left
            ' untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing here means a new settings object is made every time, replacing
                ' any settings dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is not assigned, so a reused
                ' dest keeps its previous counter.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim counterCount As Integer = 0
                        ' Each of the five counter lists is rebuilt from empty and filled index by
                        ' index in source order, so each v31 list ends up the same length as its
                        ' v72 counterpart.
                        .TotalCounterList = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counterCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(counterCount), Nothing))
                        Next
                        .CopyCounterList = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counterCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(counterCount), Nothing))
                        Next
                        .PrintCounterList = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counterCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(counterCount), Nothing))
                        Next
                        .ScanFaxCounterList = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counterCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(counterCount), Nothing))
                        Next

                        .TotalSizeCounterList = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                        For counterCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(counterCount), Nothing))
                        Next
                    End With
                End If
                ' The v72 edit flag is translated to the v31 enumeration through
                ' CCommon.GetEditFlag rather than assigned directly, since the two flag types
                ' belong to different namespaces.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Move a item of v72 TrackSetting to v31 TrackSetting.
        ''' </summary>
        ''' <param name="source">Source of v72 TrackSetting</param>
        ''' <param name="dest">Destination of v31 TrackSetting</param>
        ''' <returns>v31 TrackSetting</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting _
                                                   ) As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a variable also gets the new object back in
            ' that variable. Callers in this class pass Nothing and use only the return value.
            ' Source is read without a Nothing check, so it must be set.
            If dest Is Nothing Then
                dest = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' These nested With blocks write into sub-objects that dest already holds; none of
                ' them is created here.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint values copied here, and ColorSend.IsSend below, are overwritten
                    ' by the FunctionLimit block. Only FunctionLimit therefore decides the final
                    ' print and send permissions.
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
                With source.FunctionLimit
                    ' "All" in any of the three copy or print settings wins over "BlackOnly" in
                    ' another, because it is tested first. For example, EnableCopy2 "BlackOnly"
                    ' with EnablePrint2 "All" sets both color and black-and-white printing to
                    ' True. The comparisons are case-sensitive, and a Nothing value matches
                    ' neither string, so it falls to the Else branch that turns both off.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Color sending is allowed only when fax send or scan is "All". Any other
                    ' value, including "BlackOnly", turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With
            Return dest
        End Function

#Region "Convert TypeCounter and SizeCounter"
        ''' <summary>
        ''' Convert of TypeCounter
        ''' </summary>
        ''' <param name="source">Source of v72 TypeCounter</param>
        ''' <param name="dest">Destination of v31 TypeCounter</param>
        ''' <returns>v31 TypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter _
                                                       ) As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            ' Follows the same create-if-Nothing rule as ConvertTrackSetting, and only the counter
            ' type and count are copied.
            If dest Is Nothing Then
                dest = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert of SizeCounter
        ''' </summary>
        ''' <param name="source">Source of v72 SizeCounter</param>
        ''' <param name="dest">Destination of v31 SizeCounter</param>
        ''' <returns>v31 SizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                 ByRef dest As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter _
                                                 ) As psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern for size counters: only the size code and count are copied.
            If dest Is Nothing Then
                dest = New psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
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
