' Converts V53 track records, with their settings and usage counters, into V40 records.
' CreateCollection builds a fresh V40 collection by converting each source item into a new object.
' MoveCollection instead overwrites selected existing destination items in place. Both go through
' ConvertItem, which calls ConvertTrackSetting for the settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. ConvertTrackSetting works out the print and send
' permissions from the source's function-limit strings instead of copying them.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V53toV40.UserAuth
Public Class CTrack


#Region "CreateCollection"
    ''' <summary>
    ''' CreateCollection
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' Each source item gets a new destination object because Nothing is passed as dest. A
        ' Nothing source item converts to Nothing, which is still passed to Add.
        Dim numAddr As New CTrackInfoCollection

        For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            numAddr.Add(ConvertItem(item, Nothing))
        Next
        Return numAddr
    End Function

#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' MoveCollection
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
        ' Holds the destination positions that may be overwritten. It stays Nothing when none
        ' qualify, and the count check below guards that case.
        Dim indexes() As Integer = Nothing
        Dim count As Integer = 0
        Dim indexCount As Integer = 0

        With destList
            ' find indexes that can be modifed
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    If .Item(i).EditFlag = CEnumDefine.EEditFlag.Modified _
                        OrElse .Item(i).EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' The array grows by one element per qualifying position, so the positions
                        ' stay in ascending order.
                        ReDim Preserve indexes(0 To count)
                        indexes(count) = i
                        count += 1
                    End If
                Next
                If count > 0 Then
                    ' Source items are matched to the eligible positions strictly in order: the
                    ' n-th qualifying source item overwrites the n-th eligible position. Example:
                    ' destination flags from index 0 are Modified, Registered, Appended, which
                    ' gives positions 0 and 2. Source flags Deleted, Modified, Appended,
                    ' Registered then write to 0 and 2, skip Modified, stop at Registered, and
                    ' return 2.
                    For Each item As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                If indexCount >= count Then Exit For
                                ' The existing destination item is updated in place through its
                                ' reference, so the return value of ConvertItem is not needed
                                ' here.
                                ConvertItem(item, .Item(indexes(indexCount)))
                                indexCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' This is the number of destination items overwritten, never more than the number of
        ' eligible positions.
        Return indexCount
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' ConvertItem
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                            ByVal dest As CTrackInfo) As CTrackInfo
        ' A Nothing source yields Nothing and leaves dest untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New CTrackInfo
        End If

        With dest
            ' The track setting is always rebuilt as a new object, even when an existing dest
            ' already has one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' Without a source counter, the destination counter is left as it was, so an in-place
            ' update keeps the old counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each counter list is replaced by a new collection before it is filled, so
                    ' entries never build up over repeated conversions of the same dest. The
                    ' source lists are read without a null check.
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is passed through unchanged, after the edit flag has been
            ' mapped.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"

    ''' <summary>
    ''' ConvertTrackSetting
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As CTrackSetting) As CTrackSetting
        ' A dest passed ByRef as Nothing is created here and is also returned through the
        ' argument. The source itself must not be Nothing.
        If (dest Is Nothing) Then
            dest = New CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword


            ' The nested setting objects on dest are written without a null check, so they must
            ' already exist on it.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn

            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here for both print kinds, and IsSend below, are
                ' overwritten by the function-limit rules at the end of this method.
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

            With source.FunctionLimit
                ' Print permission follows the first rule that matches across copy, print-send and
                ' print. Any "All" enables both colour and monochrome; otherwise any "BlackOnly"
                ' enables monochrome only; otherwise both are off. Example: EnableCopy2
                ' "BlackOnly" with EnablePrint2 "All" gives both True. Because the comparison
                ' starts from the literal, a Nothing value counts as a non-match.
                If (CStr("All").Equals(.EnableCopy2) OrElse CStr("All").Equals(.EnablePrintSend2) OrElse CStr("All").Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf (CStr("BlackOnly").Equals(.EnableCopy2) OrElse CStr("BlackOnly").Equals(.EnablePrintSend2) OrElse CStr("BlackOnly").Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending needs "All" in fax send or scan; "BlackOnly" in these fields
                ' counts as off.
                If (CStr("All").Equals(.EnableFaxSend2) OrElse CStr("All").Equals(.EnableScan2)) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With
        Return dest
    End Function

#End Region

#Region "ConvertTypeCounter"

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As CTypeCounter) As CTypeCounter
        ' A supplied dest is reused, and only the counter type and the count are copied.
        If (dest Is Nothing) Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

#Region "ConvertSizeCounter"

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
               ByRef dest As CSizeCounter) As CSizeCounter
        ' Size counters follow the same pattern, copying the size code and the count onto a
        ' supplied or new dest.
        If (dest Is Nothing) Then
            dest = New CSizeCounter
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
