' Converts user-authentication track (account) data from the V521 object model into the V74 object
' model. CreateCollection builds a new V74 collection by converting every source item in order.
' MoveCollection instead writes source items into existing destination items that are marked as
' appended or modified. Both go through ConvertItem, which builds the track setting through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. All functions are shared and keep no state between calls; IsMonochrome is
' passed down only to change three function-limit values.
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V521toV74.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions, so callers never need an instance.
    ''' </summary>
    Public Class CTrack


#Region "Public function"

        ''' <summary>
        ''' Create CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="IsMonochrome">Flag</param>
        ''' <returns>New CTrackInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            ' Destination items keep the source order, and an empty source list gives an empty
            ' collection.
            Dim destList As New V74.Device.UserAuth.CTrackInfoCollection
            Dim destItem As CTrackInfo

            For Each sourceItem As V521.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh CTrackInfo.
                ' A source entry that is Nothing comes back as Nothing and is added to the list as
                ' is.
                destItem = ConvertItem(sourceItem, Nothing, IsMonochrome)

                'add to list
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert from goalElements to currentElements
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination list</param>
        ''' <param name="intStartIndex">Start index</param>
        ''' <param name="IsMonochrome">Flag</param>
        ''' <returns>Number of converted items</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V521.Device.UserAuth.CTrackInfoCollection, ByRef destList As V74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' editedFlag stores destination indices, not flags, and editedIndex counts them. k
            ' counts the items written and is the return value.
            Dim editedFlag() As Integer = Nothing
            Dim editedIndex As Integer = 0
            Dim k As Integer = 0

            With destList
                'List changed
                If intStartIndex > .Count - 1 Then GoTo EXIT_FUNCTION

                'Get list changed
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V74.Device.Common.CEnumDefine.EEditFlag.Appended, V74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one slot per match and keeps the
                            ' indices already stored.
                            ReDim Preserve editedFlag(editedIndex)
                            editedFlag(editedIndex) = i
                            editedIndex += 1
                    End Select
                Next

                'No changed
                If editedIndex <= 0 Then GoTo EXIT_FUNCTION

                ' Source items are paired in order with the collected slots. Example: destList has
                ' 5 items, intStartIndex is 2, and items 2 and 4 are Appended or Modified, so
                ' editedFlag is {2, 4}. The first qualifying source item fills item 2, the second
                ' fills item 4, the third ends the loop, and the function returns 2.
                For Each sourceItem As V521.Device.UserAuth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case V521.Device.Common.CEnumDefine.EEditFlag.Registered, V521.Device.Common.CEnumDefine.EEditFlag.Appended, V521.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Stops once every collected slot is filled, so extra source items are
                            ' ignored. If fewer source items qualify, the remaining slots are left
                            ' unchanged and the result is smaller than editedIndex.
                            If k >= editedIndex Then Exit For
                            ' The return value is not needed because ConvertItem writes into the
                            ' existing destination object taken from the list.
                            ConvertItem(sourceItem, .Item(editedFlag(k)), IsMonochrome)
                            k += 1
                    End Select
                Next

            End With

EXIT_FUNCTION:
            'return index of destList
            Return k
        End Function

        ''' <summary>
        ''' Convert CTrackInfo
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Destination Data</param>
        ''' <param name="IsMonochrome">monochrome</param>
        ''' <returns>Converted data</returns>
        Public Shared Function ConvertItem(ByVal source As V521.Device.UserAuth.CTrackInfo, ByVal dest As V74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
            ' A missing source gives Nothing, and any supplied destination is left unchanged.
            If source Is Nothing Then Return Nothing
            ' With no destination a new item is built; otherwise the caller's object is updated in
            ' place and returned.
            If dest Is Nothing Then dest = New CTrackInfo

            With dest
                'track setting
                dest.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already had.
                If Not source.TrackCounter Is Nothing Then
                    dest.TrackCounter = New CTrackCounter
                    With dest.TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        'total counter list
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is recreated before filling, so no entries from an
                        ' earlier counter remain. Entries keep the source order, and each one is a
                        ' new object built by ConvertTypeCounter.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'copy counter list
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'print counter list
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'Scan / FAX counter list
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'total size counter
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries the size code
                        ' instead of a counter type.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                'edit flag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                'IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the same object that was passed in as dest, or the new one when none was
            ' given.
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTrackSetting
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Destination Data</param>
        ''' <param name="IsMonochrome">monochrome</param>
        ''' <returns>Converted data</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
            ' dest is ByRef, so a caller's Nothing variable receives the new object. ConvertItem
            ' passes a literal Nothing and relies on the return value instead.
            If dest Is Nothing Then dest = New CTrackSetting

            With dest
                'track id
                .TrackID = source.TrackID
                'track type
                .TrackType = source.TrackType
                'track name
                .TrackName = source.TrackName
                ' track info
                .TrackInfo = source.TrackInfo
                'track password
                .EnableTrackPassword = source.EnableTrackPassword
                ' The password is copied as stored, next to the flag that enables it.
                .TrackPassword = source.TrackPassword
                'account stop
                .AccountStop = source.AccountStop

                'total print
                With .TotalPrint
                    ' The nested With blocks write into sub-objects the destination already holds
                    ' instead of replacing them.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'b&w print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'color print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'color send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'box number limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'function limit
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
                    ' On colour devices the three values are copied unchanged. On monochrome
                    ' devices "BlackOnly" becomes "All", and any other value is copied as is; for
                    ' example, a copy limit of "BlackOnly" becomes "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' Scan and fax values are copied whatever IsMonochrome is. After this block,
                    ' both custom patterns are switched off without reading anything from the
                    ' source.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'copy custom pattern
                .CopyCustomPattern.IsEnable = False

                'scan custom pattern
                .ScanCustomPattern.IsEnable = False

            End With
            ' Returns the object that dest now refers to, which the caller's variable also sees
            ' through ByRef.
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Converted data</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter) As CTypeCounter
            ' Same ByRef pattern as ConvertTrackSetting; every caller in this class passes Nothing
            ' and uses the returned new object.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                ' The counter type and count are copied unchanged, with no mapping between
                ' versions.
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CSizeCounter
        ''' </summary>
        ''' <param name="source">Source Data</param>
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Converted data</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter) As CSizeCounter
            ' Same ByRef pattern as ConvertTypeCounter; the only caller passes Nothing and keeps
            ' the returned object.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                ' The size code and count are copied as they are, so V74 accepts the V521 code
                ' values without translation.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
