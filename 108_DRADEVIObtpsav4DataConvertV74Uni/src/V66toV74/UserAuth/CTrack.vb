' Converts user-authorization track records, meaning account settings and usage counters, from the
' V66 data model into the V74 model. CreateCollection builds a new V74 collection from every
' source item. MoveCollection instead overwrites existing V74 items in place, picking target slots
' by their edit flags. Both go through ConvertItem, which builds the track setting with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down unchanged and only changes how three
' function-limit values are copied.
Namespace V66toV74.UserAuth

    ''' <summary>
    ''' All members are Shared and the class has no fields, so no state is kept between calls and
    ''' they can be made in any order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Each source item is converted into a new V74 object, because Nothing is passed as the
        ''' destination, and appended in source order. The result therefore has one entry per source
        ''' item, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean _
                                               ) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
            Dim targetList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
            For Each item As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
                targetList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return targetList
        End Function

        ''' <summary>
        ''' Reuses existing destination items instead of adding new ones. The first pass records the
        ''' positions of destination items flagged Appended or Modified, and the second pass writes
        ''' converted source items into those objects. The return value is how many destination
        ''' items were overwritten, never more than the number of recorded positions.
        ''' </summary>
        Public Shared Function MoveCollection(
                ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection _
                , ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection _
                , ByVal intStartIndex As Integer _
                , ByVal IsMonochrome As Boolean _
                ) As Integer
            ' aryNewIndex holds the destination indices found in the first pass, intNewCount is
            ' how many there are, and intCount is how many have been filled so far.
            Dim aryNewIndex() As Integer = Nothing
            Dim intNewCount As Integer = 0
            Dim intCount As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' Only items from intStartIndex onward are scanned, so earlier items are never
                    ' overwritten even when flagged Appended or Modified.
                    For i As Integer = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match and keeps the earlier
                                ' indices, so after the loop its length equals intNewCount.
                                ReDim Preserve aryNewIndex(intNewCount)
                                aryNewIndex(intNewCount) = i
                                intNewCount += 1
                        End Select
                    Next
                    ' With no qualifying destination slot the source list is never read and 0 is
                    ' returned.
                    If intNewCount > 0 Then
                        For Each item As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each source item flagged None, Add or Delete takes the
                                    ' next collected slot in order, and Edit-flagged source
                                    ' items are skipped. Qualifying items beyond the last slot
                                    ' are not converted. Example: destination flags [None, Add,
                                    ' Edit, None, Add] with start 1 give slots 1, 2 and 4.
                                    ' Source flags [None, Edit, Add] then overwrite slots 1 and
                                    ' 2 and return 2.
                                    If intCount >= intNewCount Then Exit For
                                    ' The return value can be ignored because ConvertItem writes
                                    ' into the destination object it is given, so the item held in
                                    ' destList is updated in place.
                                    ConvertItem(item, .Item(aryNewIndex(intCount)), IsMonochrome)
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest,
        ''' creating it when Nothing, and returns it. TrackSetting is always replaced by a newly
        ''' built object, since Nothing is passed as its destination. TrackCounter is replaced only
        ''' when the source has one and otherwise keeps whatever dest already held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo _
                                           , ByVal IsMonochrome As Boolean _
                                          ) As DataObjectV74.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.CTrackInfo()
            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object is built rather than filling the existing one, so
                    ' counter entries already held by a reused dest are never mixed with the
                    ' converted ones.
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndexLoop As Integer = 0
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each of the five counter lists is rebuilt in source order with one
                        ' converted entry per source entry, and intIndexLoop is reused across the
                        ' loops.
                        For intIndexLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndexLoop), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndexLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndexLoop), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndexLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndexLoop), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndexLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndexLoop), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndexLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndexLoop), Nothing))
                        Next
                    End With
                End If
                ' EditFlag is not copied directly but taken from Common.CCommon.GetEditFlag
                ' applied to the V66 flag, because the two models use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies each setting field one to one, except that three function-limit values are
        ''' rewritten for monochrome targets. When dest is Nothing a new object is created, and
        ''' because dest is ByRef it is also handed back through the caller's variable; the same
        ''' object is returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByVal IsMonochrome As Boolean _
                                                  ) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' These nested With blocks write into sub-objects that dest already exposes, so no
                ' new TotalPrint, BwPrint or similar object is created here.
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
                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = source.ColorSend.IsSend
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
                    ' For a color target all three values are copied exactly as they are.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' Example: with IsMonochrome True, an EnableCopy2 of "BlackOnly" becomes
                        ' "All", and any other value is copied unchanged. With IsMonochrome False,
                        ' "BlackOnly" stays "BlackOnly" through the branch above. The same rule
                        ' applies to EnablePrint2 and EnablePrintSend2 below.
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
                    ' EnableScan2 and EnableFaxSend2 are copied unchanged whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing. ConvertItem
        ''' always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter _
                                                , ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count into dest, creating dest when it is Nothing. Used by
        ''' ConvertItem only for TotalSizeCounterList entries, each time with a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter _
                                                , ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
