' Converts V50 user-auth track records into V612 track records. CreateCollection builds a new
' list. MoveCollection writes converted items into existing destination entries flagged Modified
' or Appended. Both route each item through ConvertItem, which rebuilds the setting with
' ConvertTrackSetting and each counter list with ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down unchanged and only alters values inside ConvertTrackSetting.
Namespace V50toV612.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Each source item is converted with Nothing as destination, so every element of the result is
    ''' a new object. A Nothing element in sourceList becomes a Nothing entry in the result, and an
    ''' empty source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return (destList)
    End Function

    ''' <summary>
    ''' Writes converted source items over existing destination entries and returns how many were
    ''' written. When intStartIndex is past the last index of destList, nothing is written and
    ''' 0 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                     ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                                     ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean _
                                                     ) As Integer
        Dim intIndex, intChangeCount As Integer
        ' intChanged holds the eligible destination indices in ascending order and grows by one
        ' slot per match through ReDim Preserve. intConvertCount counts the slots actually filled
        ' and is the return value.
        Dim intChanged() As Integer = Nothing
        intChangeCount = 0
        Dim intConvertCount As Integer = 0

        ' destList is passed ByRef but never reassigned here; only the objects it already holds
        ' are changed.
        With destList
            If intStartIndex <= (.Count - 1) Then
                For intIndex = intStartIndex To (.Count - 1)
                    ' Only entries at or after intStartIndex that are flagged Modified or Appended
                    ' are collected, and entries with any other flag are never touched.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified _
                        , DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intChanged(intChangeCount)
                            intChanged(intChangeCount) = intIndex
                            intChangeCount = intChangeCount + 1
                    End Select
                Next
                If 0 < intChangeCount Then
                    ' Source items are paired with collected slots by order: the nth EDITED,
                    ' UNCHANGED or ADDED source item goes into the nth collected slot. Source
                    ' items with any other flag consume no slot. Matching source items beyond the
                    ' collected slots are not moved.
                    For Each sourceItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered _
                            , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Example: destination flags Registered, Modified, Appended,
                                ' Modified with intStartIndex 1 give intChanged = {1, 2, 3}.
                                ' Source items flagged Modified, some other flag, Registered,
                                ' Appended, Modified then fill slots 1, 2 and 3 in that order. The
                                ' last Modified item reaches this exit, and 3 is returned.
                                If intConvertCount >= intChangeCount Then Exit For
                                ' The return value is discarded because ConvertItem changes the
                                ' existing destination object in place. Its TrackSetting is
                                ' replaced by a new object, and its TrackCounter is replaced only
                                ' when the source has one.
                                ConvertItem(sourceItem, .Item(intChanged(intConvertCount)), IsMonochrome)
                                intConvertCount = intConvertCount + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return (intConvertCount)
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) _
                                       As DataObjectV612.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing without creating or changing any destination object.
        If source Is Nothing Then
            Return (Nothing)
        End If
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CTrackInfo
        End If
        Dim intIndex As Integer
        With dest
            ' Nothing is passed rather than the existing .TrackSetting, so the destination always
            ' receives a freshly built setting and any values on its previous setting are dropped.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, the destination keeps whatever TrackCounter it
            ' already held.
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intIndex = 0
                    ' Each of the five lists is rebuilt as a new collection and filled in source
                    ' order, so counters already on the destination are discarded rather than
                    ' merged. Each source list must be non-null because its Count is read
                    ' directly.
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If
            ' The flag is mapped through GetEditFlag rather than assigned, because the V50 and
            ' V612 EEditFlag enums are distinct types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return (dest)
    End Function

    ''' <summary>
    ''' source must not be Nothing, since its fields are read without a check. Because dest is
    ''' ByRef, a Nothing argument is replaced by the new object, which is also returned; ConvertItem
    ''' always passes Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
                                                As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
            ' The nested sections are written into sub-objects that dest already holds, and only
            ' the listed fields are copied: TotalPrint carries just Limit and IsLimitOn, and
            ' ColorSend just IsSend.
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
                ' On a monochrome target, the value "BlackOnly" in the three copy and print
                ' permissions becomes "All", and every other value passes through. Example:
                ' EnableCopy2 "BlackOnly" gives "All" when IsMonochrome is True and stays
                ' "BlackOnly" when it is False.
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
                ' EnableScan2 and EnableFaxSend2 are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' update Copy/ScanCustomPattern
            With .CopyCustomPattern
                ' Both custom patterns are switched off on every conversion regardless of the
                ' source, and nothing else in them is set here.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return (dest)
    End Function

    ''' <summary>
    ''' Copies CounterType and Count only. A Nothing dest is replaced through ByRef by a new object,
    ''' while a supplied dest is overwritten in place and returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return (dest)
    End Function

    ''' <summary>
    ''' Copies SizeCode and Count only, creating the destination when it is Nothing in the same way
    ''' as ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return (dest)
    End Function
End Class
End Namespace
