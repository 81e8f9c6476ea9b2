' Converts user-auth track data (settings, counters and edit flags) from the V53 data objects into
' the V52 ones. CreateCollection builds a fresh V52 collection, while MoveCollection writes
' converted source items into existing destination items chosen by edit flag. Both go through
' ConvertItem, which fills one track using ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter. Every method is shared and keeps no state; the app option and monochrome
' flag matter only inside ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace V53toV52.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Builds a new collection in source order with one converted item per source item, each a
        ''' fresh object because Nothing is passed as dest. A Nothing source item makes ConvertItem
        ''' return Nothing, and that Nothing is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            Dim itm As CTrackInfoCollection = New CTrackInfoCollection
            For Each sourceItm As v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                itm.Add(ConvertItem(sourceItm, Nothing, oAppOption, IsMonochrome))
            Next sourceItm
            Return itm
        End Function

        ''' <summary>
        ''' Fills existing destination items in place and returns how many source items were
        ''' converted. Example: start 2, five dest items whose flags at 2, 3 and 4 are Modified,
        ''' other and Modified give slots 2 and 4; with three Modified source items, the first two
        ''' go to slots 2 and 4, the third is dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, _
                                           ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            ' Destination positions of matching slots in ascending order; stays Nothing until the
            ' first match, and intCounter is its length.
            Dim intIndex() As Integer = Nothing
            Dim intCounter As Integer = 0
            ' Source items written so far, which is also the next intIndex entry to fill and the
            ' return value.
            Dim intCurrentIndex As Integer = 0

            ' The start index must be at or below Count - 1. With no item or a start past the last item,
            ' nothing is done and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only items flagged Modified become slots; any other flag skips to the next
                    ' position.
                    Select Case destList(i).EditFlag
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' Grows the array by one per match, so intIndex(0 To intCounter - 1) holds
                    ' exactly the slots found.
                    ReDim Preserve intIndex(intCounter)
                    intIndex(intCounter) = i
                    intCounter += 1
                Next

                ' With no matching slot the source list is never walked and 0 is returned.
                If intCounter > 0 Then
                    Dim srcItm As v4.DataObjectV53.Device.UserAuth.CTrackInfo
                    For Each srcItm In sourceList
                        Select Case srcItm.EditFlag
                            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Matching source items beyond the collected slots are left
                                ' out. The slot's edit flag is
                                ' replaced by the source's, so a deleted slot takes the source
                                ' flag.
                                If intCurrentIndex >= intCounter Then Exit For
                                ' The destination item is changed through its reference, so
                                ' ConvertItem's return value is not needed here.
                                ConvertItem(srcItm, destList(intIndex(intCurrentIndex)), oAppOption, IsMonochrome)
                                intCurrentIndex += 1
                        End Select
                    Next
                End If
            End If

            Return intCurrentIndex
        End Function

        ''' <summary>
        ''' Fills dest, or a new track when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing and leaves dest untouched. TrackSetting is always replaced, but
        ''' TrackCounter only when the source has one, so an existing dest otherwise keeps its old
        ''' counter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo, _
                                           ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New CTrackInfo
                End If
            End If

            Dim index As Integer
            With dest
                ' Nothing is passed, so a new setting object is built instead of writing into the
                ' one dest holds; source.TrackSetting is read without a check and must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.TrackCounter Is Nothing Then
                    ' New counter and new lists discard whatever dest held, so each list ends up
                    ' matching the source entry for entry, in order. Every source list must be
                    ' non-Nothing because its Count is read directly.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        index = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' The flag goes through the shared common mapping rather than being assigned
                ' directly, because the V53 and V52 enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV52.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field into dest, creating it when Nothing; being ByRef, a caller's
        ''' Nothing variable receives the new object. Nested groups such as TotalPrint and
        ''' FunctionLimit are written into sub-objects dest already holds, so those must exist, as
        ''' must source and each of its groups.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackSetting
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                'Page - TotalPrint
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
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    'Page - Copy
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send limits are copied as they are in every case, outside the
                    ' monochrome rule.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count, creating dest when Nothing; ConvertItem always passes
        ''' Nothing, so each V52 entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter for per-size counts keyed by SizeCode.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
