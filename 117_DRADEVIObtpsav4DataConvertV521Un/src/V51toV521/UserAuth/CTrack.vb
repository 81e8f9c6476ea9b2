' Converts track records from the V51 data model to the V521 model, covering each record's
' settings, its counters and its edit flag. CreateCollection builds a new destination collection,
' while MoveCollection overwrites existing destination entries in place. Both hand each record to
' ConvertItem, which in turn calls ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter.
' The IsMonochrome flag is passed down unchanged and only affects the setting conversion.
Imports V51UserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V51Parameter = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports V51Common = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Imports V521UserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports V521Parameter = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V51toV521.Common

Namespace V51toV521.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Produces one destination item per source item, in source order, with no filtering on
        ''' edit flag; a Nothing source item becomes a Nothing entry because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V51UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V521UserAuth.CTrackInfoCollection
            Dim destList As New V521UserAuth.CTrackInfoCollection
            For Each source As V51UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten; items are updated in place through
        ''' ConvertItem, and destList itself is never replaced despite being passed ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V51UserAuth.CTrackInfoCollection, ByRef destList As V521UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim count As Integer
            Dim result As Integer
            Dim arrIndex() As Integer = Nothing
            count = 0
            result = 0
            With destList
                ' A start index past the last item skips all work and the function returns 0.
                If (intStartIndex <= .Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V521Common.CEnumDefine.EEditFlag.Appended, V521Common.CEnumDefine.EEditFlag.Modified
                                ' arrIndex grows by one element per qualifying slot and stays
                                ' Nothing when no slot qualifies, which the count check below
                                ' guards against.
                                ReDim Preserve arrIndex(count)
                                arrIndex(count) = i
                                count = count + 1
                        End Select
                    Next
                    If (count > 0) Then
                        ' Qualifying source rows fill the collected slots in order. For example,
                        ' slots at indices 3 and 5 take the first and second qualifying source
                        ' rows. Once the slots are used up, the remaining rows are not written.
                        For Each source As V51UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                ' Source rows with any other edit flag are skipped without
                                ' consuming a slot, so for example a Registered, an unlisted and a
                                ' Modified row fill the first and second slots.
                                Case V51Common.CEnumDefine.EEditFlag.Deleted, V51Common.CEnumDefine.EEditFlag.Modified, V51Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every collected slot has been written, so extra
                                    ' qualifying rows are ignored and result never exceeds count.
                                    If result >= count Then Exit For
                                    ' The return value is discarded because the existing
                                    ' destination item is itself the target being filled.
                                    ConvertItem(source, .Item(arrIndex(result)), IsMonochrome)
                                    result += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return result
        End Function

        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertItem(ByVal source As V51UserAuth.CTrackInfo, ByVal dest As V521UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V521UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and no destination object is created or touched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When a destination is supplied, its members are overwritten rather than a new item
            ' being built.
            If dest Is Nothing Then
                dest = New V521UserAuth.CTrackInfo
            End If

            Dim count As Integer

            With dest
                ' TrackSetting is always replaced with a fresh object because Nothing is passed as
                ' the target; source.TrackSetting must be set, since ConvertTrackSetting reads its
                ' members without checking.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' Without a source TrackCounter, dest.TrackCounter is left as it was, so a reused
                ' destination keeps its earlier counters.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New V521Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        count = 0
                        ' Each counter list is rebuilt from scratch in source order, so reused
                        ' destinations never keep stale entries; every source list must be
                        ' non-Nothing for its Count to be read.
                        .TotalCounterList = New V521Parameter.CTypeCounterCollection

                        For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(count), Nothing))
                        Next

                        .CopyCounterList = New V521Parameter.CTypeCounterCollection

                        For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(count), Nothing))
                        Next

                        .PrintCounterList = New V521Parameter.CTypeCounterCollection

                        For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(count), Nothing))
                        Next

                        .ScanFaxCounterList = New V521Parameter.CTypeCounterCollection

                        For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(count), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter instead of
                        ' ConvertTypeCounter, copying a size code in place of a counter type.
                        .TotalSizeCounterList = New V521Parameter.CSizeCounterCollection

                        For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(count), Nothing))
                        Next

                    End With
                End If

                ' The edit flag and counter-clear flag are set after the counters, and this
                ' happens whether or not a TrackCounter existed.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertTrackSetting(ByVal source As V51Parameter.CTrackSetting, ByRef dest As V521Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As V521Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New V521Parameter.CTrackSetting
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
                    ' On colour targets the three copy and print modes are carried over unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome targets "BlackOnly" is widened to "All" and every other
                        ' value, including Nothing, passes through as is; for example a source
                        ' EnableCopy2 of "BlackOnly" becomes "All".
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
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
                    ' Scan and fax-send modes are copied regardless of IsMonochrome, since they
                    ' have no "BlackOnly" handling.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                With .CopyCustomPattern
                    ' Both custom patterns are always switched off, because nothing from the
                    ' source feeds them.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertTypeCounter(ByVal source As V51Parameter.CTypeCounter, ByRef dest As V521Parameter.CTypeCounter) As V521Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V521Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertSizeCounter(ByVal source As V51Parameter.CSizeCounter, ByRef dest As V521Parameter.CSizeCounter) As V521Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V521Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
