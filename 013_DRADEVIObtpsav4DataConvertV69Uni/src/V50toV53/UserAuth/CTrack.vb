' Converts user-authentication track records from the V50 data objects into their V53
' counterparts. CreateCollection builds a new V53 collection item by item, while MoveCollection
' writes converted items over selected entries of an existing V53 collection. Both go through
' ConvertItem, which rebuilds the track setting via ConvertTrackSetting and each counter list via
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down unchanged to
' ConvertTrackSetting, the only place where it alters values.
Imports DRADEVIO.bt.psa.v4

Namespace V50toV53.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Keeps source order and count: each source item becomes a freshly created V53 item, and a
    ''' Nothing item in the source adds Nothing to the result, because ConvertItem returns Nothing
    ''' for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim CreateList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection
        For Each Item As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            CreateList.Add(ConvertItem(Item, Nothing, IsMonochrome))
        Next
        Return CreateList
    End Function
    ''' <summary>
    ''' Overwrites existing destination items in place rather than appending, and never replaces or
    ''' resizes the list even though it is passed ByRef. Returns how many destination items were
    ''' overwritten. That is 0 when the start index lies past the end, when no destination item in
    ''' range has the Registered or Modified flag, or when no source item qualifies.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim RetVal As Integer = 0
        Dim DestIndex As Integer = 0
        Dim NoEditIndex() As Integer = Nothing
        Dim NoEditCount As Integer = 0
        With destList
            ' Scanning runs only when intStartIndex is at or below the last index.
            If intStartIndex <= (.Count - 1) Then
                ' Collects, in ascending order, the indexes of destination items flagged
                ' Registered or Modified. For example, a destination of four items scanned from
                ' index 2, with Registered at index 2 and Modified at index 3, gives NoEditIndex =
                ' {2, 3} and NoEditCount = 2.
                For DestIndex = intStartIndex To .Count - 1
                    Select Case .Item(DestIndex).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Grows the array by one element per match, so it always holds exactly
                            ' NoEditCount entries.
                            ReDim Preserve NoEditIndex(NoEditCount)
                            NoEditIndex(NoEditCount) = DestIndex
                            NoEditCount = NoEditCount + 1
                    End Select
                Next
                If NoEditCount > 0 Then
                    ' Source items flagged Add, NoEdit or Edit go into the collected slots in
                    ' order. Items with any other flag are skipped and use no slot. Such items
                    ' beyond the last slot are not written.
                    ' Example: slots at indexes 3 and 5 plus source
                    ' flags Add, Delete, Edit put the first item at 3 and the third at 5, and the
                    ' function returns 2.
                    For Each Item As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                        Select Case Item.EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' RetVal serves as both the next slot index and the count written
                                ' so far, so stopping here keeps NoEditIndex(RetVal) within the
                                ' array.
                                If RetVal >= NoEditCount Then Exit For
                                ' The return value is ignored because ConvertItem fills the passed
                                ' destination item directly; it is a reference type, since it is
                                ' compared with Is Nothing.
                                ConvertItem(Item, .Item(NoEditIndex(RetVal)), IsMonochrome)
                                RetVal = RetVal + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return RetVal
    End Function
    ''' <summary>
    ''' A supplied dest is updated in place and returned; otherwise a new item is created.
    ''' TrackSetting is always replaced by a new object, but TrackCounter is replaced only when the
    ''' source has one. An existing dest therefore keeps its old counters when the source counter is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.CTrackInfo
        End If
        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If source.TrackCounter IsNot Nothing Then
                ' Builds a new counter object with new, empty lists each time, so no old counter
                ' entries survive. Each list is then filled in source order.
                .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is mapped between the V50 and V53 enumerations by the shared helper
            ' rather than copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies each setting field one to one, with two exceptions. The additional copy, print and
    ''' print-send limits may be rewritten for monochrome devices, and both custom patterns are
    ''' disabled whatever the source holds. Because dest is ByRef, a dest passed in is modified in
    ''' place and also handed back to the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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

                ' For example, with IsMonochrome True a source EnableCopy2 of "BlackOnly" becomes
                ' "All", and any other value passes through unchanged. With IsMonochrome False,
                ' "BlackOnly" is kept.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' V50仕様のカラー非対応機種側の追加機能の制限情報を統合仕様に移行する際は、"BlackOnly"を"All"に変換する
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else : .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else : .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else : .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' The scan and fax-send limits are copied as-is regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            With .CopyCustomPattern
                ' Set to False unconditionally; nothing from the source is read for either custom
                ' pattern.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest first when it is Nothing. Because
    ''' dest is ByRef, a caller passing a Nothing variable gets the new object back in that variable
    ''' as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
