' Converts user-auth track records, each holding settings and usage counters, from the V64 data
' object model to the V66 model. CreateCollection builds a new V66 collection. MoveCollection
' instead overwrites existing destination items in place, pairing qualifying source items with
' destination slots in order. Both paths go through ConvertItem, which hands the settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed unchanged down to ConvertTrackSetting, where it changes how three
' color-related function limits are mapped.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66

Namespace V64toV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Converts each source item into a new V66 object and keeps the source order. An empty source
    ''' gives an empty collection, and a Nothing entry in the source becomes a Nothing entry,
    ''' because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfoCollection
        Dim result As New DataObjectV66.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV64.Device.UserAuth.CTrackInfo In sourceList
            result.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. Example: destList has 5 items,
    ''' intStartIndex is 2, and only items 2 and 4 are Registered or Modified, so the slots are {2,
    ''' 4}. If sourceList has three Appended, Registered or Modified items, the first two are
    ''' written into items 2 and 4, the third is skipped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer
        Dim intCount As Integer = 0
        Dim intIndexList() As Integer = Nothing
        Dim intLoopCount As Integer = 0

        With destList
            ' A start index past the last item, which includes an empty destList, returns 0 and
            ' changes nothing.
            If Not (intStartIndex <= .Count - 1) Then Return intLoopCount

            For i = intStartIndex To .Count - 1
                Select Case .Item(i).EditFlag
                    Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Grows the array by one for each match, so intIndexList holds the
                        ' eligible destination positions in ascending order.
                        ReDim Preserve intIndexList(intCount)
                        intIndexList(intCount) = i
                        intCount += 1
                End Select
            Next

            ' With no eligible slot, no source item is converted and 0 is returned.
            If Not intCount > 0 Then Return intLoopCount

            ' Once every slot is filled, the remaining items are not moved.
            For Each scrItem As DataObjectV64.Device.UserAuth.CTrackInfo In sourceList
                Select Case scrItem.EditFlag
                    Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' This check comes before the conversion, so the number of writes can
                        ' never exceed the number of collected slots.
                        If intLoopCount >= intCount Then Exit For
                        ' The return value is ignored because ConvertItem fills the existing
                        ' destination object itself, which is the same object held by destList.
                        ConvertItem(scrItem, .Item(intIndexList(intLoopCount)), IsMonochrome)
                        intLoopCount += 1
                End Select
            Next

        End With

        Return intLoopCount

    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves dest untouched. When dest is given, its fields
    ''' are overwritten and that same object is returned. Otherwise a new object is created and
    ''' returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        Dim i As Integer

        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CTrackInfo

        With dest

            ' Nothing is passed, so TrackSetting is always replaced by a newly built object rather
            ' than updated in place.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counters, dest.TrackCounter is not assigned, so an existing
            ' destination keeps its previous counters.
            If Not source.TrackCounter Is Nothing Then

                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0

                    ' Each of the five counter lists is rebuilt from scratch, with one converted
                    ' entry per source entry in the same order, so old destination entries never
                    ' mix with new ones.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The two versions use separate enum types, so the V64 flag is translated through
            ' GetEditFlag rather than assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings field by field. The source is used without a Nothing check, so it must
    ''' not be Nothing. The nested groups such as TotalPrint are written into, not created, so they
    ''' must already exist on dest. Because dest is ByRef, a newly created object also reaches the
    ''' caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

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
                ' Only the IsSend value is carried over for ColorSend.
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
                'Begin 20181012 Support Product KMC-0502
                If Not IsMonochrome Then
                    ' For a non-monochrome target, the three values are copied unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' For a monochrome target, a "BlackOnly" value becomes "All". Any other value,
                    ' including Nothing, is copied as is. For example, EnableCopy2 "BlackOnly"
                    ' with IsMonochrome True yields "All". The same rule applies to the print and
                    ' print-send values below.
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
                ' The scan and fax-send limits are copied unchanged whatever the value of
                ' IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                'Begin 20181012 Support Product KMC-0502

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and its count into dest, creating dest when it is Nothing. The
    ''' source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and its count in the same way as ConvertTypeCounter, creating dest when
    ''' it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class
End Namespace
