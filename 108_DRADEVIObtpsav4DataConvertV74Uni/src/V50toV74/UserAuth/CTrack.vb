' Converts user-authorization track data from the V50 data objects into their V74 counterparts.
' CreateCollection builds a fresh V74 collection with one converted entry per source item.
' MoveCollection instead overwrites existing V74 entries flagged Modified or Added, pairing them
' in order with the source items flagged Registered, Appended or Modified. Both paths go through
' ConvertItem, which fills the track setting through ConvertTrackSetting and rebuilds every
' counter list entry by entry through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is
' only passed down so ConvertTrackSetting can rewrite black-only function limits.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V50toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V50toV74.UserAuth

    ''' <summary>
    ''' [ι—Ξ UNIT].UserAuthNS
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Create Source TrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection

            ' Create Destination Object
            Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

            ' Copy Items
            For Each sourceItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V74 item for
                ' each source entry. A Nothing entry in sourceList comes back as Nothing and is
                ' still added, so the result always has the same count as the source.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            ' Return Result
            Return destList
        End Function

        ''' <summary>
        ''' Create and Move Source TrackInfoCollection to Destination
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal IsMonochrome As Boolean) As Integer

            ' Holds the destList positions to overwrite, in ascending order. It stays Nothing
            ' until the first match and grows by one slot per match.
            Dim updatedIndex() As Integer = Nothing
            Dim intUpdatedCount As Integer = 0
            ' Counts the source items written so far. It doubles as the next slot to read from
            ' updatedIndex and as the return value.
            Dim destListCount As Integer = 0

            ' Check Dest Start Index
            If intStartIndex <= destList.Count - 1 Then
                ' Work is done only when intStartIndex is at most destList.Count - 1. With 5 items,
                ' start index 4 scans item 4 only, but start index 5 returns 0 without scanning.
                With destList
                    ' Get updated Item index
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only entries flagged Modified or Added become targets; entries with any
                        ' other flag are left alone. Example: with five items, start index 1 and
                        ' flags Modified at 2 and Added at 4, updatedIndex becomes {2, 4} and
                        ' intUpdatedCount becomes 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Added
                                ' ReDim Preserve makes the array exactly intUpdatedCount + 1 long
                                ' and keeps the earlier positions, so the last element is always
                                ' the newest match.
                                ReDim Preserve updatedIndex(intUpdatedCount)
                                updatedIndex(intUpdatedCount) = i
                                intUpdatedCount += 1
                        End Select
                    Next

                    ' Add Item (if updated item exists)
                    If intUpdatedCount > 0 Then
                        ' The nth source item flagged Unknown, Added or Updated overwrites
                        ' destList at updatedIndex(n). Qualifying items beyond the last slot
                        ' are not converted.
                        For Each sourceItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            ' This test uses the V50 flag set, which differs from the V74 set used
                            ' to pick targets. Source items carrying any other flag are skipped
                            ' and do not take a slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected position has been filled, so
                                    ' surplus qualifying source items never reach ConvertItem.
                                    If destListCount >= intUpdatedCount Then Exit For
                                    ' The return value is discarded. The existing destList item is
                                    ' passed as the target, so ConvertItem fills that object in
                                    ' place rather than creating a new one. Continuing the
                                    ' example, the first two qualifying source items overwrite
                                    ' items 2 and 4.
                                    Call ConvertItem(sourceItem, .Item(updatedIndex(destListCount)), IsMonochrome)
                                    destListCount += 1
                            End Select
                        Next
                    End If
                End With
            End If

            ' Returns the number of entries actually overwritten. This can be less than
            ' intUpdatedCount when too few source items qualify; the remaining target entries keep
            ' their previous contents. It is 0 when intStartIndex is out of range or nothing is
            ' flagged.
            Return destListCount
        End Function

        ''' <summary>
        ''' Create and Move Item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                                ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, _
                                                ByVal IsMonochrome As Boolean) _
                                            As DataObjectV74.Device.UserAuth.CTrackInfo
            ' A missing source yields Nothing even when a destination was supplied, and that
            ' destination is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Create Dest Instance (if object is empty)
            If dest Is Nothing Then
                ' Only reached from CreateCollection-style calls. When a destination is supplied,
                ' its existing object is reused, and any field not assigned below keeps its prior
                ' value.
                dest = New DataObjectV74.Device.UserAuth.CTrackInfo
            End If

            ' Set Value
            With dest
                ' Nothing is passed as the destination, so a new setting object always replaces
                ' whatever TrackSetting the destination held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' TrackCounter
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one whenever the source has
                    ' counters. If the source TrackCounter is Nothing, the destination's
                    ' TrackCounter is left as it was.
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim idx As Integer = 0

                        ' Total Counter List
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from scratch in source order, one converted
                        ' entry per source entry, so the destination lists end up with the same
                        ' counts as the source lists.
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList.Item(idx), _
                                    Nothing))
                        Next idx

                        ' Copy Counter List
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList.Item(idx), _
                                    Nothing))
                        Next idx

                        ' Print Counter List
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList.Item(idx), _
                                    Nothing))
                        Next idx

                        ' ScanFax Counter List
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                UserAuth.CTrack.ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList.Item(idx), _
                                    Nothing))
                        Next idx

                        ' Size Counter List
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use their own converter because their entries carry a size
                        ' code instead of a counter type.
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                UserAuth.CTrack.ConvertSizeCounter( _
                                    source.TrackCounter.TotalSizeCounterList.Item(idx), _
                                    Nothing))
                        Next idx

                    End With
                End If

                ' The V50 edit flag is mapped to the V74 flag enumeration through the shared
                ' common helper rather than copied directly.
                .EditFlag = V50toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied as is after the settings and counters, so a pending counter-clear request
                ' carries over unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert TrackSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByVal IsMonochrome As Boolean) _
                                    As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

            ' ByRef lets a caller that passes a Nothing variable receive the new instance as well
            ' as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' The nested limit objects below are written field by field rather than replaced, so
            ' whatever instances dest already holds are reused.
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
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' BwPrint
                With .BwPrint
                    ' Black-and-white and colour print limits are copied verbatim regardless of
                    ' IsMonochrome; only the *2 function limits below are adjusted.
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

                ' BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are, without reconciling one with the other.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' Function Limit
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload              'V50.10
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload              'V50.10

                    ' For colour devices the three *2 values are copied unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome target a "BlackOnly" restriction becomes "All"; any
                        ' other value, for example "All" itself, passes through unchanged. The
                        ' same rule is applied to copy, print and print-send.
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
                    ' Scan and fax-send limits are copied regardless of IsMonochrome, since they
                    ' are not rewritten from "BlackOnly".
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Custom Patern 
                'V50.02
                .CopyCustomPattern.IsEnable = False
                ' Both custom patterns are always disabled, whatever the source or existing
                ' destination held.
                .ScanCustomPattern.IsEnable = False
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                                        As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            ' Every caller shown passes Nothing, so each call produces a new counter instance.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Set Value
            With dest
                ' Copies the counter type and count only; the source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            ' Same create-if-missing rule as ConvertTypeCounter. ByRef lets a caller passing a
            ' Nothing variable receive the new object.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' Set Value
            With dest
                ' Copies the size code and count only; the source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
