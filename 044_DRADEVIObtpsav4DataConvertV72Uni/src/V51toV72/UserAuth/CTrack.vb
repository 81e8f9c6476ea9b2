' Converts user-authentication track records from the V51 data objects into the V72 data objects.
' It can either build a fresh V72 collection or write converted items over chosen slots of an
' existing one. CreateCollection and MoveCollection both pass each record through ConvertItem,
' which hands the settings block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The member converters take an existing destination to
' fill, or Nothing to get a newly created one, and return the filled object. The IsMonochrome flag
' is carried from the collection methods down to ConvertTrackSetting, where it affects only three
' function-limit strings.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V51toV72.Common.CCommon

Namespace V51toV72.UserAuth


    ''' <summary>
    ''' All members are Shared and keep no state between calls, so each conversion depends only on
    ''' its arguments.
    ''' </summary>
    Public Class CTrack


        ''' <summary>Convert TrackInfoCollection source to dest</summary>
        ''' <param name="sourceList">Source CTrackInfoCollection</param>
        ''' <returns>converted CTrackInfoCollection</returns>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection,
                                                 IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

            ' The result is always a new collection; the source collection is only read.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection()

            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo

            For Each sourceItem In sourceList
                ' Items keep the source order. Passing Nothing as dest makes every entry a new V72
                ' object, and a Nothing source item is added as Nothing because ConvertItem
                ' returns Nothing for it.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return destList

        End Function


        ''' <summary>Move TrackInfoCollection Item source to dest</summary>
        ''' <param name="sourceList">Source CTrackInfoCollection</param>
        ''' <param name="destList">Dest CTrackInfoCollection</param>
        ''' <returns>number of items moved to destList</returns>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection,
                                                 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection,
                                                 intStartIndex As Integer, IsMonochrome As Boolean) As Integer

            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo

            ' count_extend counts the collected target slots and array_extend holds their dest
            ' indices. move_index is both the next slot to fill and, at the end, the number of
            ' items written.
            Dim count_extend As Integer = 0
            Dim index_extend As Integer
            Dim move_index As Integer = 0
            Dim array_extend() As Integer = Nothing
            Dim i As Integer
            ' Slots are searched only when intStartIndex is below Count; otherwise nothing is
            ' written and 0 is returned. Only dest items from intStartIndex onward that are
            ' flagged AddUsed or Modified become targets, in index order.
            With destList

                '' extend Collection
                If intStartIndex < .Count Then
                    ' Example: with Count 5 and intStartIndex 2, indices 2, 3 and 4 are checked;
                    ' if their flags are Appended, something else and Modified, array_extend ends
                    ' as {2, 4}.
                    For i = intStartIndex To (.Count - 1)
                        ' extend
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one element per match, so it stays Nothing
                                ' when no dest item qualifies, and then the source pass below is
                                ' skipped.
                                ReDim Preserve array_extend(count_extend)
                                array_extend(count_extend) = i
                                count_extend += 1
                        End Select
                    Next
                    ''''' end of extend 
                    If count_extend > 0 Then
                        ' Source items are walked in collection order and paired with the
                        ' collected slots in index order.
                        For Each sourceItem In sourceList

                            Select Case sourceItem.EditFlag
                                ' Only these three V51 flags qualify for a move; any other flag
                                ' falls through the Select without using a slot or changing
                                ' move_index.
                                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered,
                                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Once every collected slot is filled, the remaining qualifying
                                    ' source items are not moved.
                                    If move_index >= count_extend Then Exit For
                                    ' Continuing the example, with three qualifying source items
                                    ' the first goes to index 2, the second to index 4, and the
                                    ' third ends the loop, so 2 is returned.
                                    index_extend = array_extend(move_index)
                                    ' The dest item is updated in place, so the return value is
                                    ' not needed. ConvertItem replaces its TrackSetting, EditFlag
                                    ' and IsExecuteCounterClear, but keeps its existing
                                    ' TrackCounter when the source item has none.
                                    ConvertItem(source:=sourceItem,
                                                dest:=destList(index_extend), IsMonochrome:=IsMonochrome)

                                    move_index += 1

                            End Select
                        Next

                    End If
                End If

            End With

            ' destList itself is never replaced even though it is passed ByRef. The count equals
            ' the number of dest items overwritten and is 0 when no slot or no source item
            ' qualified.
            Return move_index

        End Function


        ''' <summary>Convert TrackInfo source to dest</summary>
        ''' <param name="source">Source CTrackInfo</param>
        ''' <param name="dest">Dest CTrackInfo</param>
        ''' <returns>converted CTrackInfo</returns>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo,
                                            dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo,
                                            IsMonochrome As Boolean) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing without touching dest, and CreateCollection then
            ' adds that as an empty entry.
            If source Is Nothing Then Return Nothing

            ' Supplying an existing dest makes this an in-place update, as MoveCollection does;
            ' passing Nothing creates a new item.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            End If


            With dest

                ' The settings block is always rebuilt as a new object because Nothing is passed
                ' as its dest, so any settings already on an existing dest are discarded rather
                ' than merged.
                .TrackSetting = ConvertTrackSetting(
                                source:=source.TrackSetting,
                                dest:=Nothing, IsMonochrome:=IsMonochrome)

                ' When the source has no counter block, dest.TrackCounter is left as it was:
                ' Nothing for a new item, or the old counters for an item being overwritten.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' 1)TotalCounterList
                        Dim i As Integer = 0
                        ' Each of the five counter lists is recreated empty and refilled entry by
                        ' entry with new objects, so no list object is shared with the source. A
                        ' source list with Count 0 gives an empty list, since the loop runs from 0
                        ' to -1.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(
                                                  source:=source.TrackCounter.TotalCounterList.Item(i),
                                                  dest:=Nothing))
                        Next

                        ' 2)CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(
                                                  source:=source.TrackCounter.CopyCounterList.Item(i),
                                                  dest:=Nothing))
                        Next

                        ' 3)PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(
                                                  source:=source.TrackCounter.PrintCounterList.Item(i),
                                                  dest:=Nothing))
                        Next

                        ' 4)ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(
                                                    source:=source.TrackCounter.ScanFaxCounterList.Item(i),
                                                    dest:=Nothing))
                        Next

                        ' 5)TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count, while the four lists above use ConvertTypeCounter.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(
                                                  source:=source.TrackCounter.TotalSizeCounterList.Item(i),
                                                  dest:=Nothing))
                        Next


                    End With

                End If
                ' The edit flag is mapped from the V51 enumeration to the V72 one through
                ' GetEditFlag rather than assigned directly, because the two versions use separate
                ' enum types.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function


        ''' <summary>Convert TrackSetting source to dest</summary>
        ''' <param name="source">Source CTrackSetting</param>
        ''' <param name="dest">Dest CTrackSetting</param>
        ''' <returns>converted CTrackSetting</returns>
        Public Shared Function ConvertTrackSetting(
                                            source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting,
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting,
                                            IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' Filling an existing dest overwrites only the fields assigned below. ConvertItem
            ' always passes Nothing here, so on that path a new settings object is built.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
            End If

            ' The nested groups are written field by field into dest's own sub-objects. This means
            ' dest's TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and
            ' both custom patterns must already exist.
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' TotalPrint
                With .TotalPrint
                    ' For TotalPrint only Limit and IsLimitOn are carried over, unlike the
                    ' black-and-white and color groups, which also copy IsPrint.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' ColorSend
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' In color mode the three values are copied as they are; in monochrome mode
                    ' each one is checked separately, so a record may have only some of them
                    ' mapped.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' Initialize to "All" if Settings value is "BlackOnly"

                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' Example: a monochrome conversion turns EnableCopy2 "BlackOnly" into
                            ' "All", while "All" or any other string is kept as it is.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax-send limits are copied the same way whether or not IsMonochrome
                    ' is set.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Custom copy and scan patterns are switched off on every converted setting;
                ' nothing from the source is read for them.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest

        End Function


        ''' <summary>Convert TypeCounter source to dest</summary>
        ''' <param name="source">Source CTypeCounter</param>
        ''' <param name="dest">Dest CTypeCounter</param>
        ''' <returns>converted CTypeCounter</returns>
        Public Shared Function ConvertTypeCounter(
                                            source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter,
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Callers in this class pass Nothing, so each call returns a fresh counter; a
            ' non-Nothing dest would be filled and returned as the same object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>Convert CSizeCounter source to dest</summary>
        ''' <param name="source">Source CSizeCounter</param>
        ''' <param name="dest">Dest CSizeCounter</param>
        ''' <returns>converted CSizeCounter</returns>
        Public Shared Function ConvertSizeCounter(
                                            source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter,
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter: an existing dest is filled in place,
            ' otherwise a new one is created and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class


End Namespace
