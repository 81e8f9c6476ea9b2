' Converts user-authentication track data from the V74 data objects into V612 data objects.
' CreateCollection builds a fresh V612 collection, while MoveCollection writes converted items
' into free slots of an existing one; both hand each item to ConvertItem. ConvertItem passes the
' track settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The monochrome flag and the application option travel unchanged down this
' chain and only matter when function limits are copied. All members are shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V74toV612.UserAuth
''' <summary>
''' Holds only shared conversion functions for track records, so no instance is needed.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Return TrackInfo collection
    ''' </summary>
    ''' <returns>Success - TrackInfo collection
    ''' Fail - Nothing</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

        ' An empty source yields an empty collection rather than Nothing.
        Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            ' Nothing is passed as destination, so ConvertItem creates a new V612 item for each
            ' source item; a Nothing entry in sourceList adds Nothing to the collection.
            destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next
        ' return collection
        Return destList
    End Function

    ''' <summary>
    ''' Move data from source to dest with existed dest collection
    ''' </summary>
    ''' <param name="sourceList">soure to move data on it</param>
    ''' <param name="destList"> destination to contain soirce data</param>
    ''' <param name="intStartIndex"> start index on destination to move data</param>
    '''  <param name="oAppOption"> Appoption to get mapping information</param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, _
                                           ByVal oAppOption As AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As Integer

        ' Positions in destList of slots that may be overwritten, grown one element at a time; it
        ' stays Nothing when no slot qualifies.
        Dim arrItemIndex() As Integer = Nothing
        Dim intItemCount As Integer = 0
        ' Counts the source items written so far and is also the return value.
        Dim nextIndex As Integer = 0
        Dim intIndex As Integer
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' get enum flag
                For intIndex = intStartIndex To .Count - 1
                    ' Only slots flagged Deleted or NotRegistered count as free, and their
                    ' positions are recorded in ascending order.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ReDim Preserve arrItemIndex(intItemCount)
                            arrItemIndex(intItemCount) = intIndex
                            intItemCount = intItemCount + 1
                    End Select
                Next

                ' Without any free slot the source is not read and 0 is returned.
                If intItemCount > 0 Then
                    For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList

                        ' Convert item
                        Select Case item.EditFlag
                            ' Only items flagged None, Modify or Reference are written, each into
                            ' the next free slot. Items with other flags are skipped and use no
                            ' slot. Qualifying items beyond the last slot are not converted.
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Example: destList has 5 items, intStartIndex is 1 and items 2
                                ' and 4 are Deleted, so arrItemIndex is {2, 4} and intItemCount is
                                ' 2. Given three source items flagged Registered, the first two
                                ' are converted into items 2 and 4; the third reaches this check
                                ' with nextIndex 2 and ends the loop, and 2 is returned.
                                If nextIndex >= intItemCount Then Exit For
                                ' The existing destination item is filled in place, so the slot
                                ' keeps its object and its position, and the return value of
                                ' ConvertItem is not needed. Only source items flagged Registered
                                ' or Modified reach this call.
                                ConvertItem(item, .Item(arrItemIndex(nextIndex)), oAppOption, IsMonochrome)

                                nextIndex = nextIndex + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The count tells the caller how many source items were placed; qualifying items beyond it
        ' were not converted.
        Return nextIndex
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, _
                                       ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
        ' A Nothing source gives Nothing without touching dest.
        If source Is Nothing Then Return Nothing

        ' When dest is given, that item is updated in place and the same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CTrackInfo
        End If
        With dest
            ' Nothing is passed, so the track setting is always a new object and replaces any
            ' setting a reused dest held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter is left as it was, so a reused
            ' slot keeps its earlier counter.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    'Copy Total Coutner
                    Dim i As Integer = 0
                    'Total
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt from an empty collection, copying entries in
                    ' source order; the source lists must not be Nothing because their Count is
                    ' read without a check.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    'Copy
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    'Print
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    'Scan/Fax
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    'TotalSize
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The V74 edit flag is mapped to the V612 enumeration through
            ' Common.CCommon.GetEditFlag instead of being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' The source must not be Nothing because its fields are read without a check; since dest is
    ''' ByRef, a caller passing a Nothing variable receives the new object in it.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' Total print
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'Bw Print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            ' Color Print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'Color Send
            .ColorSend.IsSend = source.ColorSend.IsSend
            ' Box Limit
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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' For a monochrome target, unless BulkFunctionConvertTrueIsColor is set, the value
                ' "All" for copy, print and print-send is narrowed to "BlackOnly" and any other
                ' value passes through. Example: EnableCopy2 "All" with IsMonochrome True and the
                ' option False becomes "BlackOnly"; with the option True it stays "All".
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
                    ' A colour target, or a monochrome target with the option set, keeps the three
                    ' values unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' Scan and fax-send limits are copied unchanged whatever the colour mode.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        ' Returns the same object that dest now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' Copies counter type and count into dest and creates dest when it is Nothing; ConvertItem
    ''' always passes Nothing, so each of its calls yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest

            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter but carries the paper size code instead of
    ''' the counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
