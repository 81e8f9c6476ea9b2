' Converts v5.0 track records into v5.4 track records, either by building a new collection or by
' overwriting selected items of an existing v5.4 collection. CreateCollection and MoveCollection
' both hand each record to ConvertItem. ConvertItem rebuilds the track setting through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter,
' then maps the edit flag. IsMonochrome is passed unchanged from the collection methods down to
' ConvertTrackSetting, where it decides whether BlackOnly function limits are widened to All.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Common

Namespace V50toV54.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Produces a new v5.4 collection in the same order as sourceList, with each element
        ''' created fresh because ConvertItem receives Nothing as its destination. An empty source
        ''' gives an empty collection, and a Nothing element gives a Nothing entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim item1 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
            For Each item1 In sourceList
                destList.Add(ConvertItem(item1, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList items in place instead of adding new ones, and returns how
        ''' many it overwrote. First it records, in order, the indices from intStartIndex on whose
        ''' v5.4 flag is Appended or Modified. Then each v5.0 item flagged Appended, Registered or
        ''' Deleted is converted into the next recorded index until the indices run out. Example:
        ''' five destination items, start index 2, items 2 and 4 flagged Modified; source flags
        ''' Registered, Modified, Appended, Deleted write into items 2 and 4, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim sourceIndex As Integer
            Dim sourceArray As Integer()
            Dim destArrayCount As Integer
            Dim converted As Integer

            sourceArray = Nothing
            destArrayCount = 0
            converted = 0
            With destList
                ' Nothing is converted and 0 is returned unless intStartIndex is at or below the
                ' last index of destList.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one per match and holds destination indices,
                                ' not source positions.
                                ReDim Preserve sourceArray(destArrayCount)
                                sourceArray(destArrayCount) = i
                                destArrayCount = destArrayCount + 1
                        End Select
                    Next

                    ' With no matching destination slot, the source list is not read and 0 is
                    ' returned.
                    If destArrayCount > 0 Then
                        Dim item1 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
                        For Each item1 In sourceList
                            Select Case item1.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stopping here keeps the count at or below the number of
                                    ' recorded slots, so the index lookup below stays inside the
                                    ' array.
                                    If converted >= destArrayCount Then Exit For
                                    ' The returned object is ignored, because ConvertItem writes
                                    ' into the destination item passed to it, which is the item
                                    ' held by destList.
                                    ConvertItem(item1, .Item(sourceArray(converted)), IsMonochrome)
                                    converted = converted + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return converted
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
        ''' and returns it. With a supplied dest, TrackSetting is always replaced by a new object.
        ''' TrackCounter is replaced only when the source has one, so a source without counters
        ''' leaves the destination's counters as they were.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
            End If
            Dim idx As Integer
            With dest
                ' Nothing is passed as the destination, so a new v5.4 setting is built instead of
                ' reusing the one dest holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If Not (source.TrackCounter Is Nothing) Then
                    ' Each of the five counter lists below is rebuilt from scratch and filled in
                    ' source order with new counter objects, so no list instance is shared with
                    ' the v5.0 record.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        idx = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1

                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                        Next
                    End With
                End If

                ' The edit flag goes through CCommon.GetEditFlag to become the v5.4 enum value.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing, then copies the scalar fields. Each grouped setting
        ''' (print limits, colour send, box limit, function limits) is written into the sub-object
        ''' the destination already holds. Returns dest, which the caller also sees through the
        ''' ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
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

                    ' 白黒の場合、BlackOnlyはAllへ変換
                    If (IsMonochrome = False) Then
                        ' In a colour conversion all three values pass through unchanged,
                        ' BlackOnly included.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' Any value other than BlackOnly is copied unchanged; for example, with
                        ' IsMonochrome True, BlackOnly becomes All and All stays All.
                        If "BlackOnly" = source.FunctionLimit.EnableCopy2 Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If "BlackOnly" = source.FunctionLimit.EnablePrint2 Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If "BlackOnly" = source.FunctionLimit.EnablePrintSend2 Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax-send limits have no monochrome rule and are copied in both
                    ' cases.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .CopyCustomPattern
                    ' Both custom patterns are switched off whatever the source holds, and nothing
                    ' else is written into them.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating it when Nothing; ConvertItem always
        ''' passes Nothing, so each call there yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
