' Converts user-authentication track records from the V50 data objects to the V65 ones, either
' into a new collection or by overwriting reusable slots of an existing V65 collection.
' CreateCollection and MoveCollection both hand each record to ConvertItem, which builds the V65
' track setting through ConvertTrackSetting and rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down unchanged to
' ConvertTrackSetting, the only place that reads it. Custom copy and scan patterns are disabled in
' every converted setting.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V50toV65.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Converts every source item in order, whatever its EditFlag, into a freshly created V65
    ''' object, because Nothing is passed as the destination; an empty source yields an empty
    ''' collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Overwrites slots of destList, from intStartIndex onward, whose EditFlag is Deleted or
    ''' Registered with source items flagged Registered, Appended or Modified, and returns how many
    ''' were written. Example: destination flags at indexes 2 to 5 are Registered, Modified,
    ''' Deleted, Registered and intStartIndex is 2, so the free slots are 2, 4 and 5; given four
    ''' qualifying source items, the first three fill those slots, the loop stops and 3 is returned,
    ''' leaving the fourth unplaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' intArray holds the indexes of free slots and intCnt2 their count; intCnt counts items
        ' written and doubles as the index of the next free slot.
        Dim intArray() As Integer = Nothing
        Dim intCnt2 As Integer = 0
        Dim intCnt As Integer = 0
        With destList
            ' Free slots are only searched when intStartIndex is at most Count - 1; otherwise
            ' nothing is filled and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                For lngCnt As Integer = intStartIndex To (.Count - 1)
                    Select Case .Item(lngCnt).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows one element per free slot, and Preserve keeps the
                            ' indexes already found.
                            ReDim Preserve intArray(intCnt2)
                            intArray(intCnt2) = lngCnt
                            intCnt2 += 1
                    End Select
                Next
                ' Skipping the source scan when no slot was found also keeps intArray, still
                ' Nothing, from being indexed.
                If intCnt2 > 0 Then
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Source items with any other flag are skipped and consume no slot.
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The existing object in the collection is updated in place, so
                                ' the return value of ConvertItem is not needed here.
                                userauth.CTrack.ConvertItem(item, .Item(intArray(intCnt)), IsMonochrome)
                                intCnt += 1
                                ' Stopping once every free slot is used keeps intArray(intCnt)
                                ' within range on the next qualifying item.
                                If intCnt >= intCnt2 Then Exit For
                        End Select
                    Next
                End If
            End If
        End With
        Return intCnt
    End Function
    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
        If source Is Nothing Then : Return Nothing : End If
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
        End If
        Dim cnt As Integer
        With dest
            ' Nothing is passed as the destination, so TrackSetting is always replaced by a new
            ' object, even when dest is a reused slot.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter is left untouched: Nothing on a
            ' new object, the previous counters on a slot reused by MoveCollection.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    cnt = 0
                    ' Each counter list is created anew and filled in source order with one
                    ' converted entry per source entry, so an empty source list gives an empty
                    ' list; every source list must be non-Nothing for its Count to be read.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(cnt), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(cnt), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(cnt), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cnt), Nothing))
                    Next
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cnt), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated between the V50 and V65 enum types by GetEditFlag rather
            ' than assigned directly.
            .EditFlag = common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so a new setting created here is also assigned back to the caller's variable.
    ''' The nested objects such as TotalPrint, BwPrint and FunctionLimit are only written through,
    ''' never created, so they must already exist on dest, and the matching source objects must be
    ''' non-Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' For a color target the copy, print and print-send restrictions are copied
                ' unchanged; for a monochrome target a "BlackOnly" value becomes "All" and any
                ' other value is copied, so EnableCopy2 "BlackOnly" with IsMonochrome True ends up
                ' as "All".
                If (IsMonochrome = False) Then : .EnableCopy2 = source.FunctionLimit.EnableCopy2 : .EnablePrint2 = source.FunctionLimit.EnablePrint2 : .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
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
                ' Scan and fax-send restrictions are copied the same way whether or not the target
                ' is monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' Custom patterns are not taken from the source; both are set to disabled on every
            ' conversion.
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
    ''' Copies the counter type and count into dest, creating dest when it is Nothing; dest is
    ''' ByRef, so the caller's variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count into dest, creating it when Nothing, the same way
    ''' ConvertTypeCounter handles type counters.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
