' Converts user-authorization track records from the V41 data objects into their V521
' counterparts. CreateCollection builds a fresh V521 list, while MoveCollection overwrites items
' already in a V521 list, pairing them in order with changed V41 items. Both go through
' ConvertItem, which copies one record's identity and flags and calls ConvertTrackSetting for its
' settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry. Every converter
' creates its destination when handed Nothing and returns it, so the same code serves both
' building new items and overwriting existing ones.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V41toV521.Common
Imports K = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports KP = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace V41toV521.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Each source item is converted into a newly created V521 item, so the result has the same
    ''' count and order as sourceList; a Nothing entry in sourceList adds Nothing to the output,
    ''' because ConvertItem returns Nothing for it.
    ''' </summary>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As K.UserAuth.CTrackInfoCollection
        Dim outList As New K.UserAuth.CTrackInfoCollection
        Dim itm As DataObjectV41.Device.UserAuth.CTrackInfo

        For Each itm In sourceList
            outList.Add(ConvertItem(itm, Nothing))
        Next

        CreateCollection = outList
    End Function
    ''' <summary>
    ''' Returns how many destination items were overwritten. Qualifying source items are those
    ''' flagged Appended, Modified or Deleted; qualifying destination slots are those at or after
    ''' intStartIndex flagged Appended or Modified. Example: slots 2 and 4 qualify and three source
    ''' items qualify, so the first two overwrite slots 2 and 4 and 2 is returned.
    ''' </summary>
    Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As K.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer _
                          ) As Integer
        Dim idx As Integer
        Dim cnt As Integer = 0
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                Dim cntSrc As Integer = 0
                Dim iSrc() As Integer
                Dim itm As DataObjectV41.Device.UserAuth.CTrackInfo

                ' The indices of qualifying destination slots are collected first, so the second
                ' pass can pair the n-th changed source item with the n-th qualifying slot.
                For idx = intStartIndex To .Count - 1
                    Select Case .Item(idx).EditFlag
                        Case KP.EEditFlag.Appended, KP.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' The index array grows by one element for each qualifying slot, so its length
                    ' always equals cntSrc.
                    ReDim Preserve iSrc(cntSrc)
                    iSrc(cntSrc) = idx
                    cntSrc += 1
                Next
                ' With no qualifying slot, sourceList is never read and 0 is returned.
                If cntSrc > 0 Then
                    For Each itm In sourceList
                        Select Case itm.EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' Once every qualifying slot is filled, any remaining source items are
                        ' ignored; if the source runs out first, the remaining slots are left as
                        ' they were.
                        If cnt >= cntSrc Then Exit For
                        ' The returned object is discarded because the existing destination item
                        ' is updated in place.
                        ConvertItem(itm, .Item(iSrc(cnt)))
                        cnt += 1
                    Next
                End If

            End If
        End With
        MoveCollection = cnt
    End Function

    Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                                ByVal dest As K.UserAuth.CTrackInfo _
                               ) As K.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        ' A destination passed in is updated and returned as the same object; Nothing yields a new
        ' item.
        If dest Is Nothing Then dest = New K.UserAuth.CTrackInfo
        Dim intIdx As Integer
        With dest
            ' Nothing is passed, so TrackSetting is always replaced by a new object, even when an
            ' existing item is being overwritten.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' A source without a counter leaves the destination's current TrackCounter unchanged.
            ' Otherwise a new counter is built, and each of its lists is rebuilt entry by entry in
            ' source order.
            If Not source.TrackCounter Is Nothing Then

                .TrackCounter = New K.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intIdx = 0
                    'TotalCounterList
                    .TotalCounterList = New K.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter( _
                            source.TrackCounter.TotalCounterList(intIdx), Nothing))
                    Next
                    'CopyCounterList
                    .CopyCounterList = New K.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter( _
                            source.TrackCounter.CopyCounterList(intIdx), Nothing))
                    Next
                    'PrintCounterList
                    .PrintCounterList = New K.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter( _
                            source.TrackCounter.PrintCounterList(intIdx), Nothing))
                    Next
                    'ScanFaxCounterList
                    .ScanFaxCounterList = New K.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter( _
                            source.TrackCounter.ScanFaxCounterList(intIdx), Nothing))
                    Next
                    'TotalSizeCounterList
                    .TotalSizeCounterList = New K.UserAuth.Parameter.CSizeCounterCollection
                    For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter( _
                            source.TrackCounter.TotalSizeCounterList(intIdx), Nothing))
                    Next
                End With
            End If
            ' The V41 edit flag is mapped through CCommon rather than assigned directly, because
            ' the two versions use different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        ConvertItem = dest
    End Function

    Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As K.UserAuth.Parameter.CTrackSetting _
                                       ) As K.UserAuth.Parameter.CTrackSetting
        ' Only dest is checked for Nothing; the nested members below are written through rather
        ' than created, so source and dest must both already hold them.
        If dest Is Nothing Then dest = New K.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            'FunctionLimit
            With .FunctionLimit
                ' The print, copy and print-send rights come from the two V41 print switches. If
                ' colour printing is on, the result is "All" whatever the black-and-white switch
                ' says. Black-and-white alone gives "BlackOnly", and neither switch on gives
                ' "Off".
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                ' Fax send and scan rights depend only on ColorSend and are never "Off": without
                ' colour sending they fall back to "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            'CopyCustomPattern
            With .CopyCustomPattern
                ' The custom patterns are switched off for every converted track, whatever the
                ' source holds.
                .IsEnable = False
            End With
            'ScanCustomPattern
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        ConvertTrackSetting = dest
    End Function

    Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter,
                                       ByRef dest As K.UserAuth.Parameter.CTypeCounter) As K.UserAuth.Parameter.CTypeCounter
        ' Because dest is ByRef, a caller passing a variable holding Nothing gets the new object
        ' back in that variable as well as in the return value.
        If dest Is Nothing Then dest = New K.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        ConvertTypeCounter = dest
    End Function

    Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter,
                                       ByRef dest As K.UserAuth.Parameter.CSizeCounter) As K.UserAuth.Parameter.CSizeCounter
        ' This follows the same contract as ConvertTypeCounter: a new counter is created when dest
        ' is Nothing, and the size code and count are copied unchanged.
        If dest Is Nothing Then dest = New K.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        ConvertSizeCounter = dest
    End Function


End Class
End Namespace
