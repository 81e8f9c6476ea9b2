'===============================================================================
' Description	: ver.54 To unity convert function for track information
'===============================================================================
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V54toV65.Common.CCommon
Namespace V54toV65.UserAuth
'===============================================================================
' Description  : Conversion class for ver.54 To unity
'===============================================================================
Public Class CTrack

    '---convert collection ----

    '===============================================================================
    ' Description	: convert Common collection class
    ' Arguments     : sourceList => convert source
    '                 IsMonochrome=>Is Monochrome machine
    ' Return        : CTrackInfoCollection
    '===============================================================================
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim nowList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim item As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
        For Each item In sourceList
            nowList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return nowList
    End Function

    '===============================================================================
    ' Description	: Move the ver.54 class collection to the unity class collection
    ' Arguments     : sourceList => convert source
    '                 destList=>convert destnation  
    '                 intStartIndex=>update start index 
    '                 IsMonochrome=>Is Monochrome machine
    ' Return        : Integer update index
    '===============================================================================
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        ' intTarget collects the destination indexes that may be overwritten, and intTargetIndex
        ' counts them. intSoruceIndex counts the source items written so far, and it becomes the
        ' return value.
        Dim index As Integer
        Dim intTargetIndex As Integer
        Dim intTarget() As Integer = Nothing
        intTargetIndex = 0
        Dim intSoruceIndex As Integer = 0

        With destList
            '----create find list ---
            If intStartIndex <= .Count - 1 Then
                ' Positions whose EditFlag is Modified or Registered are recorded in ascending
                ' order, and only those slots can be overwritten. Example: start 2, flags at 2..5
                ' = Registered, another flag, Modified, Registered gives intTarget = {2, 4, 5}.
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case EEditFlag.Modified, EEditFlag.Registered
                            ' ReDim Preserve grows the array by one entry per hit and keeps the
                            ' earlier entries. After the loop, intTargetIndex is the array's
                            ' length.
                            ReDim Preserve intTarget(intTargetIndex)
                            intTarget(intTargetIndex) = index
                            intTargetIndex += 1
                    End Select
                Next
            End If

            '---if exist item ,update collection ---

            If intTargetIndex > 0 Then
                Dim item As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo
                ' The source is walked in order, and the n-th matching source item is paired with
                ' the n-th recorded destination index.
                For Each item In sourceList
                    Select Case item.EditFlag
                        ' Only source items whose EditFlag is Registered take part. Any other item
                        ' is skipped and uses up no target slot.
                        Case EEditFlag.Registered, EEditFlag.Registered, EEditFlag.Registered
                            ' The loop stops once every target slot is used, so surplus source
                            ' items are ignored. With 3 targets and 5 matching items, only the
                            ' first 3 are written and 3 is returned.
                            If intSoruceIndex >= intTargetIndex Then Exit For
                            ' A non-Nothing destination object is passed, so ConvertItem writes
                            ' its fields into the entry already held in destList. That is why the
                            ' return value can be discarded here.
                            ConvertItem(item, .Item(intTarget(intSoruceIndex)), IsMonochrome)
                            intSoruceIndex += 1
                    End Select

                Next

            End If
        End With
        ' The result is the number of destination entries overwritten, which equals the number of
        ' source items consumed. It is 0 when no target slot was found.
        Return intSoruceIndex
    End Function


    '---convert Item ----
    '===============================================================================
    ' Description	: convert Common class
    ' Arguments     : source => convert source
    '                 dest=>convert destnation 
    '                 IsMonochrome=>Is Monochrome machine
    ' Return        : CTrackInfo
    '===============================================================================
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

        ' A Nothing source gives Nothing and leaves any passed destination unchanged. In
        ' CreateCollection, that Nothing is what gets added to the new list.
        If source Is Nothing Then
            Return Nothing
        End If
        ' CreateCollection passes Nothing, so a new object is built here. MoveCollection passes an
        ' existing entry, which is reused and has its fields overwritten.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
        End If
        Dim intIndex As Integer
        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new setting object. Even when dest
            ' is reused, its previous TrackSetting object is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' If the source has no counter, TrackCounter on dest is not assigned. A new object
            ' keeps its default, and a reused one keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                ' A fresh counter object and fresh lists are created on each call. Counters
                ' already held by a reused destination are therefore discarded, not merged.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intIndex = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is copied element by element in source order, with a new
                    ' object per element. An empty source list gives an empty list.
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next intIndex
                    ' Size counters go through ConvertSizeCounter instead of ConvertTypeCounter,
                    ' which copies the size code along with the count.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next intIndex
                End With
            End If
            ' The edit flag is mapped through GetEditFlag from the imported common module instead
            ' of being assigned directly. This matters because MoveCollection selects destination
            ' slots by this flag.
            .EditFlag = GetEditFlag(source.EditFlag)
            ' This is copied whether or not the source had a TrackCounter.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    '===============================================================================
    ' Description	: convert CTrackSetting class
    ' Arguments     : source => convert source
    '                 dest=>convert destnation 
    '                 IsMonochrome=>Is Monochrome machine
    ' Return        : CTrackSetting
    '===============================================================================
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller passing a Nothing variable gets it set to the new object as
        ' well as receiving it as the result.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        End If
        ' Scalar fields are copied as they stand, including the password text. The nested With
        ' blocks write into sub-objects that dest already holds (TotalPrint, BwPrint, ColorPrint
        ' and so on), so those must exist on both dest and source.
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' TotalPrint carries only a limit and its on/off switch, so no print-permission flag
            ' is copied for it.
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
                ' On a colour machine, the three copy, print and print-send settings are carried
                ' over unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '----Filter setting (bwmfp use)----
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
                    '----------------------------------------
                End If
                ' Scan and fax-send settings are copied the same way on both machine types.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    '===============================================================================
    ' Description	: convert CTypeCounter class
    ' Arguments     : source => convert source
    '                 dest=>convert destnation 
    ' Return        : CTypeCounter
    '===============================================================================
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        ' A new counter is created only when none is passed in. The counter type and count are
        ' then copied onto whichever object is used, and that same object is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    '===============================================================================
    ' Description	: convert CSizeCounter class
    ' Arguments     : source => convert source
    '                 dest=>convert destnation 
    ' Return        : CSizeCounter
    '===============================================================================
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        ' This follows the same pattern as ConvertTypeCounter, but it copies the size code and
        ' count.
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
