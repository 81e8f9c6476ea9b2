' Converts track records, meaning per-track settings plus usage counters, from the V612 data
' object model into the V74 model. CreateCollection builds a new target collection by converting
' each source item. MoveCollection instead overwrites existing target items: it pairs qualifying
' source items with qualifying target slots, in order. Both hand the per-item work to ConvertItem.
' ConvertItem fills settings through ConvertTrackSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down each level, and
' only ConvertTrackSetting acts on it.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V612toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V612toV74.UserAuth
    Public Class CTrack

#Region "Conversion"


        ''' <summary>
        ''' Returns a new collection with one entry per source item, in source order, and an empty
        ''' source gives an empty collection. ConvertItem yields Nothing for a Nothing source item,
        ''' and that result is passed to Add as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
            For Each item As DataObjectV612.Device.UserAuth.CTrackInfo In sourceList
                ' Leaving out the dest argument makes ConvertItem allocate a fresh V74 item for
                ' every entry.
                destList.Add(ConvertItem(item, , IsMonochrome))
            Next
            Return destList

        End Function 'CreateCollection

        ''' <summary>
        ''' Only the items of destList are modified. The collection reference itself is never
        ''' reassigned. The return value counts the target items overwritten. Example: destList has
        ''' five items, intStartIndex is 1, and indices 1, 3 and 4 are Changed or Unchanged, so
        ''' slots [1, 3, 4] are collected. If two source items qualify, they overwrite targets 1 and
        ''' 3, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' arySoureIndex holds the eligible target indices in ascending order. saIdx is how
            ' many were collected, and snIdx is how many have been written so far.
            Dim arySoureIndex() As Integer = Nothing
            Dim saIdx As Integer = 0
            Dim snIdx As Integer = 0
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex > destList.Count - 1 Then Return 0
            ' Target items with any flag other than Changed or Unchanged, and items before
            ' intStartIndex, are never overwritten.
            For lp As Integer = intStartIndex To (destList.Count - 1)
                Select Case (destList(lp).EditFlag)
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Changed, _
                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Unchanged
                        ' ReDim Preserve grows the array to saIdx + 1 elements and keeps the
                        ' indices already stored.
                        ReDim Preserve arySoureIndex(saIdx)
                        arySoureIndex(saIdx) = lp
                        saIdx += 1
                End Select 'EditFlag
            Next 'lp
            ' When no target slot qualifies, the source is not scanned and 0 is returned.
            If saIdx > 0 Then
                For Each item As DataObjectV612.Device.UserAuth.CTrackInfo In sourceList
                    ' Source items with other edit flags are skipped and do not use up a target
                    ' slot.
                    Select Case item.EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Changed, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Each qualifying source item overwrites the next collected
                            ' target slot in order. Qualifying items beyond the last
                            ' slot are not converted.
                            If snIdx >= saIdx Then Exit For
                            ' Because an existing target item is passed, ConvertItem updates that
                            ' object in place, so the returned reference can be ignored.
                            ConvertItem(item, destList(arySoureIndex(snIdx)), IsMonochrome)
                            snIdx += 1
                    End Select 'EditFlag
                Next 'For Each item In sourceList
            End If 'saIdx
            ' snIdx is never larger than saIdx, because of the Exit For guard above.
            Return snIdx

        End Function 'MoveCollection
#End Region

#Region "Conversion Item"

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves any dest untouched. Otherwise dest, or a new
        ''' item when dest is Nothing, is filled and returned. TrackSetting is always replaced by a
        ''' newly built object, because ConvertTrackSetting is called without a dest. The target's
        ''' existing settings object is therefore not updated.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CTrackInfo, _
            Optional ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo = Nothing, _
             Optional ByVal IsMonochrome As Boolean = False) As DataObjectV74.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CTrackInfo()
            End If
            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, IsMonochrome:=IsMonochrome)
                ' When the source has no TrackCounter, the target's TrackCounter is left as it
                ' was: unchanged for an item updated in place, or the constructor default for a
                ' new item.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object is assigned, so existing target counters are discarded,
                    ' not merged with the source values.
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'TotalCounterList
                        Dim idx As Integer = 0
                        ' Each list starts empty and receives one converted counter per source
                        ' entry, keeping the source order.
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx)))
                        Next
                        'CopyCounterList
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' The copy counters are rebuilt the same way as the total counters above.
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx)))
                        Next
                        'PrintCounterList
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Print counters follow the same pattern as the lists above.
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx)))
                        Next
                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Scan and fax counters follow the same pattern as the lists above.
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx)))
                        Next
                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                        ' Size counters use ConvertSizeCounter, so each entry keeps its size code
                        ' as well as its count.
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx)))
                        Next
                    End With
                End If 'source.TrackCounter
                ' The two models use separate edit-flag enums, so the V612 value is translated by
                ' CCommon.GetEditFlag rather than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest


        End Function


        ''' <summary>
        ''' dest is ByRef, so a caller's Nothing variable receives the newly created object. The
        ''' nested groups (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit,
        ''' FunctionLimit) are written through dest's existing sub-objects, not replaced. Those
        ''' sub-objects therefore have to be non-Nothing on dest, and the matching groups have to be
        ''' non-Nothing on source.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting,
                                                   Optional ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting = Nothing,
                                                   Optional ByVal IsMonochrome As Boolean = False) _
            As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'FunctionLimit
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' For a colour model, the three mode strings are copied unchanged. For a
                    ' monochrome model, "BlackOnly" is widened to "All" and every other value is
                    ' copied as it is. Example: with IsMonochrome True, EnableCopy2 = "BlackOnly"
                    ' becomes "All", while any other EnableCopy2 value stays the same.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'copy
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If 'source.FunctionLimit.EnableCopy2 = "BlackOnly"
                        'print
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'sendprint
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If 'IsMonochrome
                    ' Scan and fax-send permissions are copied as they are, whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A supplied dest is updated in place and returned.
        ''' When dest is omitted, a new counter is created, and a ByRef caller variable also
        ''' receives it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter,
                                                  Optional ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter = Nothing) _
            As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
                Return dest
            End With
        End Function

        ''' <summary>
        ''' Copies the size code and count, following the same dest handling as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter,
                                                  Optional ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter = Nothing) _
            As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
                Return dest
            End With
        End Function

#End Region

    End Class
End Namespace
