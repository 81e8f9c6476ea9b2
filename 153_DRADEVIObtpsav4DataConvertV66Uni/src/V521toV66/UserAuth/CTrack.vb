' Converts user-auth track records from the V521 data model into the V66 model. CreateCollection
' builds a new destination list with one converted item per source item. MoveCollection instead
' overwrites existing destination entries in place, pairing them in order with source entries
' chosen by their edit flags. ConvertItem does the per-record work and hands the settings block to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome
' is passed down to ConvertTrackSetting, where it changes how three color-related function limits
' are copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V521toV66.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common


Namespace V521toV66.UserAuth
Public Class CTrack

#Region " CollectionConvert "
    ''' <summary>
    ''' Passing Nothing as dest makes ConvertItem allocate a fresh item for every source entry. A
    ''' Nothing entry in sourceList gives a Nothing entry in the result, because ConvertItem returns
    ''' Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DstAuth.CTrackInfoCollection
        Dim dcollection As New DstAuth.CTrackInfoCollection
        For Each trackInfo As SrcAuth.CTrackInfo In sourceList
            dcollection.Add(ConvertItem(trackInfo, Nothing, IsMonochrome))
        Next
        Return dcollection
    End Function

    ''' <summary>
    ''' Fills destination slots from intStartIndex on whose EditFlag is 2 or 4 with source items
    ''' whose EditFlag is 0, 1 or 3, pairing both in order, and returns how many were written.
    ''' Example: destination flags from the start are [2,0,4] and source flags are [1,2,3,0]; the
    ''' slots are the 1st and 3rd, source 1 fills the first, source 2 is skipped, source 3 fills the
    ''' second, then the loop stops; the result is 2. destList is never reassigned; only its items
    ''' change.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, _
    ByRef destList As DstAuth.CTrackInfoCollection, _
    ByVal intStartIndex As Integer, _
    ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer, n As Integer = 0
        Dim target() As Integer = Nothing
        Dim cnt As Integer = 0
        With destList
            ' A start index past the last item does nothing and returns 0.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case CInt(.Item(i).EditFlag)
                        Case 2, 4
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per matching slot, so target holds the qualifying
                    ' destination indices in ascending order and n is their count.
                    ReDim Preserve target(n)
                    target(n) = i
                    n = n + 1
                Next
                If n > 0 Then
                    For Each basesrc As SrcAuth.CTrackInfo In sourceList
                        Select Case CInt(basesrc.EditFlag)
                            Case 0, 1, 3
                                ' Once every collected slot is filled, any remaining qualifying
                                ' source items are dropped.
                                If cnt >= n Then Exit For
                                ' The return value is ignored because ConvertItem writes straight
                                ' into the existing destination object passed as dest.
                                ConvertItem(basesrc, .Item(target(cnt)), IsMonochrome)
                                cnt = cnt + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return cnt
    End Function
#End Region

#Region " ItemConvert "

    ''' <summary>
    ''' Returns Nothing for a Nothing source and leaves dest untouched. Otherwise it fills dest, or
    ''' a new item when dest is Nothing, and returns that object. This is what lets MoveCollection
    ''' overwrite items in place.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, _
    ByVal dest As DstAuth.CTrackInfo, _
    ByVal IsMonochrome As Boolean) As DstAuth.CTrackInfo

        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DstAuth.CTrackInfo
        'データ設定
        Dim i As Integer
        With dest
            ' Nothing is passed as the settings target, so a new settings object always replaces
            ' whatever a reused dest held; the values are not merged.
            DirectCast(dest, DstAuth.CTrackInfo).TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' With no source counter, the dest's TrackCounter is not cleared, so a reused dest
            ' keeps its previous counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DstParam.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is a new collection filled in source order, so earlier
                    ' entries on a reused dest are discarded. Each source list must be non-null,
                    ' or reading Count throws a NullReferenceException.
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated through CCommon.GetEditFlag rather than assigned
            ' directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings field by field. source is not checked for Nothing, unlike in
    ''' ConvertItem. The nested groups such as TotalPrint and FunctionLimit are written into the
    ''' sub-objects dest already holds rather than replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, _
                                                ByRef dest As DstParam.CTrackSetting, _
                                                ByVal IsMonochrome As Boolean) As DstParam.CTrackSetting
        If dest Is Nothing Then dest = New DstParam.CTrackSetting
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
                'Ver5.5 KOBE追加 USBダイレクト印刷 制限
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'Ver6.0 JB2H対応 Copy2項目追加------------------------------------------------------------------------------ADD START
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' On a color device the three limits are copied as they are. On a monochrome
                ' device a value of "BlackOnly" becomes "All", and any other value passes through.
                ' For example, a monochrome source with EnableCopy2 = "BlackOnly" yields "All".
                If IsMonochrome = False Then        'Color機のとき
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else                                'Monochrome機のとき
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
                ' The scan and fax limits are copied unchanged whatever the device type.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                'Ver6.0 JB2H対応 Copy2項目追加------------------------------------------------------------------------------ADD END
            End With
            With .CopyCustomPattern
                ' The custom patterns are always disabled here, and no source value is read for
                ' them.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, allocating it when Nothing. Because dest is
    ''' ByRef, a caller passing a variable gets the new object back in it as well as in the return
    ''' value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                              ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
        If dest Is Nothing Then dest = New DstParam.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Works like ConvertTypeCounter but copies the size code instead of the counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                              ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
        If dest Is Nothing Then dest = New DstParam.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

End Class
End Namespace
