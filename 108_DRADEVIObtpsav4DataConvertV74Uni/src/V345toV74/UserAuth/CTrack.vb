' Converts user-authorization track records from the V345 data objects into their V74
' counterparts, using only shared, stateless functions. CreateCollection builds a fresh V74
' collection, one converted item per source item. MoveCollection instead overwrites selected items
' already in a V74 collection. Both go through ConvertItem, which delegates the settings to
' ConvertTrackSetting and copies each counter list with ConvertTypeCounter and ConvertSizeCounter.
' The IsMonochrome flag is passed down unchanged and only matters in ConvertTrackSetting, where it
' chooses the function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace V345toV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Passing Nothing as the destination makes ConvertItem allocate a new V74 item each time, so
    ''' the result shares no item with any existing collection and keeps source order; a Nothing
    ''' source item becomes a Nothing entry.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
        ByVal IsMonochrome As Boolean _
    ) As CTrackInfoCollection

        Dim destList As CTrackInfoCollection
        Dim item As DataObjectV345.Device.UserAuth.CTrackInfo
        'function start
        destList = New CTrackInfoCollection
        For Each item In sourceList
            destList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next item
        'function end
        Return destList
    End Function

    ''' <summary>
    ''' Works in two passes: first it collects the positions of destination items from intStartIndex
    ''' onward flagged Modified or Deleted, then it fills those positions in order with converted
    ''' qualifying source items. Example: destination flags at indexes 2..5 are Registered,
    ''' Modified, Deleted, Modified and intStartIndex is 2, giving slots 3, 4, 5; four qualifying
    ''' source items fill those three slots, the fourth is dropped, and 3 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As CTrackInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal IsMonochrome As Boolean _
    ) As Integer

        ' Grows by one element per slot found and stays Nothing when no slot qualifies, which is
        ' why the second pass is guarded by intIndexCount.
        Dim junIndex() As Integer = Nothing
        Dim intIndexCount As Integer = 0
        Dim intItemCount As Integer = 0

        Dim intIndex As Integer
        With destList
            ' When intStartIndex is past the last index, no slots are collected and the
            ' function returns 0.
            If (intStartIndex <= .Count - 1) Then
                For intIndex = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve junIndex(intIndexCount)
                            junIndex(intIndexCount) = intIndex
                            intIndexCount += 1
                        Case Else
                    End Select
                Next intIndex
            End If
        End With
        ' Skipping this block when there are no slots avoids indexing junIndex while it is still
        ' Nothing.
        If (intIndexCount > 0) Then
            Dim item As DataObjectV345.Device.UserAuth.CTrackInfo
            With destList
                For Each item In sourceList
                    Select Case item.EditFlag
                        ' Source items with any other flag are skipped and use no slot.
                        ' Qualifying items beyond the last slot are not converted.
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' intItemCount is both the next slot to fill and the count returned,
                            ' so conversion stops once every collected slot has been used.
                            If intItemCount >= intIndexCount Then Exit For
                            ' The return value is ignored because the existing destination item is
                            ' passed in and filled in place.
                            ConvertItem(item, .Item(junIndex(intItemCount)), IsMonochrome)
                            intItemCount += 1
                        Case Else
                    End Select
                Next item
            End With
        End If
        'function end
        Return intItemCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new item when dest is
    ''' Nothing. TrackSetting is always replaced with a newly built object, while TrackCounter is
    ''' replaced only when the source has one.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
        ByVal IsMonochrome As Boolean _
    ) As DataObjectV74.Device.UserAuth.CTrackInfo

        If (source Is Nothing) Then
            'item does not exist
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.CTrackInfo
        End If
        With dest
            '-------------------------------------------------------------------
            '   COPY ITEM                                             
            '-------------------------------------------------------------------
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest keeps the TrackCounter it already had. For an
            ' item reused by MoveCollection, that is its previous counter.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intLoop As Integer = 0

                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt element by element in index order and runs zero
                    ' times when the list is empty. Count is read directly, so every source list
                    ' must be non-Nothing.
                    For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                    Next intLoop
                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                    Next intLoop
                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                    Next intLoop
                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next intLoop
                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next intLoop

                End With
            End If
            ' The V345 edit flag is translated into the V74 enum through GetEditFlag rather than
            ' assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        'function end
        Return dest
    End Function

    ''' <summary>
    ''' Copies field by field into the sub-objects dest already holds (TotalPrint, BwPrint,
    ''' ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit), so those must exist on a new
    ''' CTrackSetting. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
        ByVal IsMonochrome As Boolean _
    ) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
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
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit
                ' On a colour device, copy, scan and print share one value. Colour permission
                ' gives "All" whatever the black-and-white setting, black-and-white alone gives
                ' "BlackOnly", and neither gives "Off". Example: ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True sets all three to "BlackOnly".
                If IsMonochrome = False Then
                    If (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and print-send depend only on ColorSend.IsSend, falling back to
                    ' "BlackOnly" rather than "Off".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print-send are always "All" whatever
                    ' the print permissions; only fax send and scan follow ColorSend.IsSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            ' Both custom patterns are always disabled; no source field is read for them.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False

        End With
        'function end
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. Because dest is ByRef, a caller passing a variable
    ''' holding Nothing gets the new object back in that variable as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
    ) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        'function end
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
    ) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        'function end
        Return dest
    End Function
End Class
End Namespace
