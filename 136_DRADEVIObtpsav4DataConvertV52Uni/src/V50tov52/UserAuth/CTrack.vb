' Converts user-authorization track records from the V50 data objects into their V52 counterparts.
' CreateCollection builds a new V52 collection with one converted entry per source entry.
' MoveCollection instead writes converted entries into existing V52 slots chosen by their edit
' flags. Both go through ConvertItem, which copies the track setting through ConvertTrackSetting
' and rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter. Each converter
' creates its destination object when given Nothing and otherwise overwrites the object passed in.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V50tov52.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls keep no state between them and may come
    ''' in any order.
    ''' </summary>
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObjectV52.Device.UserAuth.CTrackInfoCollection
            Dim destList = New DataObjectV52.Device.UserAuth.CTrackInfoCollection
            ' Items are enumerated as Object and cast, so an element that is not a V50 CTrackInfo
            ' makes the cast throw. A Nothing element passes the cast, and ConvertItem turns it
            ' into a Nothing entry in destList.
            For Each source As Object In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V52 object for each
                ' entry, so no two destination entries share an object.
                destList.Add(ConvertItem(CType(source, DataObjectV50.Device.UserAuth.CTrackInfo), CType(Nothing, DataObjectV52.Device.UserAuth.CTrackInfo)))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Writes converted source entries over the destination entries flagged Append or Update,
        ''' from intStartIndex on, and returns how many were written. Nothing is written and 0 is
        ''' returned when intStartIndex is past destList.Count - 1.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the destList indexes of the slots to overwrite, in ascending order. It grows
            ' by one element per match and stays unallocated when nothing matches, which is why
            ' every later use is guarded by intEditFlagCount.
            Dim intEditFlag As Integer()
            Dim intEditFlagCount As Integer = 0
            Dim intDestCount As Integer = 0

            With destList
                ' An empty destList gives Count - 1 = -1, so any start index of zero or more skips
                ' the whole body and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve copies the array on each match, leaving it with
                                ' exactly intEditFlagCount elements.
                                ReDim Preserve intEditFlag(intEditFlagCount)
                                intEditFlag(intEditFlagCount) = i
                                intEditFlagCount += 1
                        End Select
                    Next

                    If intEditFlagCount > 0 Then
                        ' Qualifying source entries are paired with the collected slots in order.
                        ' Example: with slots {2, 4} and source flags Registered, an unlisted
                        ' flag, Appended and Modified, the first entry fills slot 2 and the third
                        ' fills slot 4. The fourth then hits the limit check, and 2 is returned.
                        For Each source As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' This check comes before the conversion so that surplus
                                    ' qualifying source entries cannot index past the end of
                                    ' intEditFlag.
                                    If intDestCount >= intEditFlagCount Then Exit For
                                    ' The returned object is discarded because ConvertItem fills
                                    ' the existing slot object in place when dest is not Nothing.
                                    ConvertItem(CType(source, DataObjectV50.Device.UserAuth.CTrackInfo), .Item(intEditFlag(intDestCount)))
                                    intDestCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the smaller of the count of qualifying source entries and the count of
            ' collected slots, or 0 when no slot was collected.
            Return intDestCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it returns dest, which is either the
        ''' object passed in, now updated in place, or a newly created one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) As DataObjectV52.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed here, so the track setting is always a new object that
                ' replaces any setting dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is left untouched, so an
                ' existing dest keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCount As Integer = 0
                        ' Each of the five counter lists is rebuilt from an empty collection, so
                        ' old and new counters never mix. The source lists are read without a null
                        ' check and must exist.
                        .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCount), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCount), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through the shared CCommon mapping rather than a direct
                ' assignment, because the V50 and V52 flag enums are separate types.
                .EditFlag = V50tov52.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' The source and its sub-objects are read without null checks. Because dest is ByRef, a
        ''' caller's Nothing variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' These nested sub-objects are written into rather than created here, so they must
                ' already exist on dest.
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
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both custom patterns are switched off whatever the source holds, since nothing
                ' from the V50 setting is read for them.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. When dest is Nothing a new counter is created and,
        ''' because dest is ByRef, also handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count, creating dest when it is Nothing in the same way as
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
