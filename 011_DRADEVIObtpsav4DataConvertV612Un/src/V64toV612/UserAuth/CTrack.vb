' Converts track records in user authentication data from the V64 data objects to the V612 ones.
' CreateCollection builds a new list from every source item. MoveCollection instead writes source
' items over existing destination items that are flagged as changed, in order. Both hand each item
' to ConvertItem, which rebuilds the settings through ConvertTrackSetting and the counters through
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag.
' IsMonochrome is passed down unchanged to ConvertTrackSetting, the only place it alters values.
Namespace V64toV612.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a fresh V612 collection with one converted item per source item, in source order,
        ''' whatever each item's edit flag is; an empty source list gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DataObjectV64.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new object for
                ' each entry.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            CreateCollection = destList

        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of appending, and returns how
        ''' many were overwritten. The nth source item flagged Registered, Appended or Deleted goes
        ''' onto the nth destination item at or after intStartIndex flagged Modified or Appended.
        ''' Example: with 5 destination items, a start of 1 and changed flags at indexes 1 and 3,
        ''' iIndex is {1, 3}. Source flags Registered, Deleted and Registered then fill indexes 1
        ''' and 3, the third item is dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i0 As Integer
            Dim iCount As Integer
            ' Grows by one slot per matching destination index, so it stays Nothing when nothing
            ' matches.
            Dim iIndex As Integer() = Nothing

            iCount = 0
            Dim sourceCount As Integer = 0
            Dim sourceItem As DataObjectV64.Device.UserAuth.CTrackInfo

            With destList
                ' Scanning happens only when intStartIndex is at or below the last index. With 5
                ' entries, a start of 5 or more leaves destList untouched and the result is 0.
                If intStartIndex <= (.Count - 1) Then
                    For i0 = intStartIndex To .Count - 1
                        Select Case .Item(i0).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                                '更新するインデクス
                                ReDim Preserve iIndex(iCount)
                                iIndex(iCount) = i0
                                iCount += 1
                        End Select
                    Next

                    ' With no changed destination slots the source is not read at all and the
                    ' result stays 0.
                    If iCount > 0 Then
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' Source items with any other edit flag are skipped and use up no
                                ' destination slot.
                                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Qualifying source items beyond the collected indexes are
                                    ' not moved.
                                    If sourceCount >= iCount Then Exit For
                                    ' The existing destination object is updated through its
                                    ' reference, so the return value is not needed. Its edit flag
                                    ' is replaced by the one mapped from the source.
                                    ConvertItem(sourceItem, .Item(iIndex(sourceCount)), IsMonochrome)
                                    sourceCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Counts only source items actually written, which is never more than the number of
            ' changed destination slots.
            MoveCollection = sourceCount

        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source, and returns that object.
        ''' A Nothing source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo
            Dim i0 As Integer
            With dest
                ' Passing Nothing makes ConvertTrackSetting allocate a new settings object, so an
                ' existing dest always gets a replaced TrackSetting rather than a merged one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i0 = 0
                        ' Each counter list is rebuilt from scratch, copying entries in index
                        ' order. The new lists hold only the source entries, so no earlier
                        ' destination counters survive.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i0 = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i0), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i0 = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i0), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i0 = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i0), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i0 = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i0), Nothing))

                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i0 = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i0), Nothing))
                        Next

                    End With
                End If

                ' Edit flags come from different enums in the two versions, so the value is mapped
                ' rather than assigned.
                .EditFlag = DataConvertV612.UnityToUnity.V64toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' Copies every setting field by field into dest, or into a new object when dest is
        ''' Nothing. Because dest is ByRef, a new object is also handed back through the argument.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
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
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On a monochrome device a "BlackOnly" restriction for copy, print or
                    ' print-send becomes "All", and every other value passes through. For example,
                    ' with IsMonochrome True, "BlackOnly" becomes "All". With IsMonochrome False,
                    ' all three values are copied unchanged.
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

                    ' Scan and fax-send restrictions are copied regardless of IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            ConvertTrackSetting = dest

        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, or into a new counter when dest is
        ''' Nothing. The result is also written back through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            ConvertTypeCounter = dest

        End Function


        ''' <summary>
        ''' Copies the size code and its count in the same way as ConvertTypeCounter, allocating a
        ''' new counter when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            ConvertSizeCounter = dest
        End Function


    End Class
End Namespace
