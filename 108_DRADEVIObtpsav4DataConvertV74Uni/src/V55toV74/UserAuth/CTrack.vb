' Converts user-authentication track records from the V55 data objects into the V74 data objects.
' CreateCollection builds a new list by converting every source item. MoveCollection instead
' writes source data into existing destination items that are flagged as Modified or Appended.
' Both go through ConvertItem, which hands the settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down
' unchanged and only affects the copy, print and print-send restrictions in ConvertTrackSetting.
Namespace V55toV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Each source item is converted into a fresh V74 object, because Nothing is passed as the
    ''' destination, and the results keep the source order. A Nothing entry in sourceList adds
    ''' Nothing to the result, since ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

        For Each source As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. Items are reused in place, never added
    ''' or removed. For example, with destination flags [Registered, Modified, Appended, Modified]
    ''' and intStartIndex 1, slots 1, 2 and 3 qualify, and three qualifying source items fill them
    ''' in order, returning 3.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim intEditIndex() As Integer = Nothing
        Dim intEditCount As Integer = 0
        Dim intCount As Integer = 0
        With destList
            ' A start index past the last item returns 0 before anything is read. This includes an
            ' empty destList, where Count - 1 is -1.
            If (intStartIndex > .Count - 1) Then
                Return intCount
            End If

            For intLoop As Integer = intStartIndex To .Count - 1
                Select Case .Item(intLoop).EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' The index array grows by one for each match, and Preserve keeps the
                        ' indices already collected.
                        ReDim Preserve intEditIndex(intEditCount)
                        intEditIndex(intEditCount) = intLoop
                        intEditCount += 1
                End Select
            Next

            ' When no destination item from the start index on is Modified or Appended, there is
            ' nowhere to write, so 0 is returned.
            If intEditCount <= 0 Then
                Return intCount
            End If

            ' Source items whose flag is NONE, UPDATE or ADD each use one edit slot. Any other
            ' source flag is skipped without using a slot. Qualifying items beyond the last slot
            ' are not converted.
            For Each source As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                Select Case source.EditFlag
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                        If intCount >= intEditCount Then Exit For
                        ' The return value is ignored because ConvertItem fills the existing
                        ' destination object directly.
                        ConvertItem(source, .Item(intEditIndex(intCount)), IsMonochrome)
                        intCount += 1
                End Select
            Next
        End With
        Return intCount
    End Function


    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest is
    ''' Nothing, and returns it. TrackSetting is always replaced with a new object, because Nothing
    ''' is passed to ConvertTrackSetting. TrackCounter is only rebuilt when the source has one;
    ''' otherwise a reused dest keeps its previous TrackCounter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
        If (source Is Nothing) Then
            Return Nothing
        End If
        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.CTrackInfo
        End If
        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If (Not (source.TrackCounter Is Nothing)) Then
                ' A new counter object and new collections are created, so any counters already on
                ' dest are discarded rather than merged.
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is converted element by element into new V74 counters,
                    ' keeping the order. The source lists are read without a check and must not be
                    ' Nothing.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If
            ' The flag is mapped through GetEditFlag rather than assigned, because the V55 and V74
            ' EEditFlag enums are separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies each field one by one. The nested groups such as TotalPrint and FunctionLimit are
    ''' written into the objects dest already holds, not created here. source is read without a
    ''' Nothing check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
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
            ' Only IsSend is carried over for the color-send group.
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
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

                ' On a color device the three restrictions are copied unchanged. On a monochrome
                ' device a "BlackOnly" value becomes "All", and any other value is copied as is.
                ' For example, EnablePrint2 of "BlackOnly" with IsMonochrome True gives "All".
                If (IsMonochrome = False) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' Scan and fax-send restrictions are copied the same way whether or not the device
                ' is monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when dest is Nothing. Because dest
    ''' is ByRef, a caller passing a variable receives the new object. ConvertItem passes Nothing
    ''' directly, so only the return value is used there.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, but copies the size code and count into a CSizeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest

    End Function
End Class
End Namespace
