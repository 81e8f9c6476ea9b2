' Converts user-authentication track records, meaning track settings and usage counters, from the
' V72 data objects to the V345 ones. CreateCollection builds a fresh destination list by
' converting every source item. MoveCollection instead writes converted source items over existing
' destination entries flagged as appended or modified. Both go through ConvertItem, which rebuilds
' the track setting with ConvertTrackSetting and each counter list with ConvertTypeCounter and
' ConvertSizeCounter. Each helper creates a destination object when given Nothing and otherwise
' overwrites the one passed in.
Namespace V72toV345.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Items are added in source order, and an empty source gives an empty list. A Nothing source
    ''' item converts to Nothing, and that Nothing is what gets added.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV345.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next

        Return (destList)

    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. The result is 0 when intStartIndex is
    ''' at or past the end of destList, or when no entry from there on is flagged Appended or
    ''' Modified.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim arrIndexList() As Integer = Nothing
        Dim intNextIndexCount As Integer = 0
        Dim intConvertCount As Integer = 0

        With destList

            If (intStartIndex >= .Count) Then
                Return intConvertCount
            End If

            ' Collects, in ascending order, the indices from intStartIndex onward whose entry is
            ' flagged Appended or Modified. The array grows by one slot per match and stays
            ' Nothing when none match, which is why the count is checked before the array is used.
            For num_index As Integer = intStartIndex To .Count - 1
                Select Case .Item(num_index).EditFlag
                    Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve arrIndexList(intNextIndexCount)
                        arrIndexList(intNextIndexCount) = num_index
                        intNextIndexCount = intNextIndexCount + 1
                End Select
            Next

            If (intNextIndexCount <= 0) Then
                Return intConvertCount
            End If

            ' Each source item flagged None, Add or Update overwrites the next collected
            ' destination entry in order; other flags take no slot. Source items left over once the
            ' collected entries run out are not written. Example:
            ' start 2, destination flags [Add, None, Update, None, Add] give indices [2, 4];
            ' source flags [None, Delete, Update] write source 0 into entry 2 and source 2 into
            ' entry 4, returning 2.
            For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                Select Case item.EditFlag
                    Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Stops once every collected slot has been used, so arrIndexList is never
                        ' read past its last element.
                        If intConvertCount >= intNextIndexCount Then Exit For
                        ' ConvertItem fills the existing destination object in place, so its
                        ' return value is not needed here.
                        ConvertItem(item, destList.Item(arrIndexList(intConvertCount)))
                        intConvertCount = intConvertCount + 1
                End Select
            Next

        End With

        Return (intConvertCount)

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

        If (source Is Nothing) Then
            Return (Nothing)
        End If

        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing means the TrackSetting is always replaced by a new object, even when
            ' dest was supplied.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, a supplied dest keeps whatever TrackCounter it
            ' already had.
            If Not (source.TrackCounter Is Nothing) Then
                .TrackCounter = New DataObjectV345.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intCount As Integer = 0
                    ' Each counter list is created empty and then filled by index in source order.
                    ' Any entries a supplied dest held before are therefore dropped.
                    .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                    Next
                End With
            End If
            ' The two versions use separate EEditFlag enum types, so the flag is translated
            ' through CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return (dest)

    End Function

    ''' <summary>
    ''' The source is dereferenced without a check, so a Nothing source raises a
    ''' NullReferenceException here. ConvertItem, by contrast, returns early on a Nothing source.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            ' These nested With blocks write into the sub-objects dest already holds rather than
            ' creating new ones.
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
            ' Every branch below assigns both IsPrint flags, so the values copied from BwPrint and
            ' ColorPrint above are replaced. "All" in any of the three fields is tested first. For
            ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives True for both colour
            ' and black-and-white. Values that are neither string, including Nothing, reach the
            ' Else branch.
            With source.FunctionLimit
                If ("All".Equals(.EnableCopy2) = True) OrElse ("All".Equals(.EnablePrintSend2) = True) OrElse ("All".Equals(.EnablePrint2) = True) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(.EnableCopy2) = True) OrElse ("BlackOnly".Equals(.EnablePrintSend2) = True) OrElse ("BlackOnly".Equals(.EnablePrint2) = True) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax sending or scanning is "All". Any other
                ' value, including Nothing, gives False and overwrites the IsSend value copied
                ' above.
                If ("All".Equals(.EnableFaxSend2) = True) OrElse ("All".Equals(.EnableScan2) = True) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

        Return (dest)

    End Function

    ''' <summary>
    ''' Because dest is ByRef, an object created here is also written back to the caller's variable.
    ''' Callers in this class pass the literal Nothing, so for them only the return value matters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter, creating the
    ''' destination when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return (dest)
    End Function

End Class
End Namespace
