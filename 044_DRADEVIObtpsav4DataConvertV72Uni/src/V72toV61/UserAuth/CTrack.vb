' Converts track records, each holding a track's settings and its usage counters, from the V72
' data objects into the V61 ones. CreateCollection builds a new V61 collection, while
' MoveCollection writes converted source items into existing destination items that are flagged
' Appended or Modified. Both hand each item to ConvertItem. ConvertItem delegates the settings to
' ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter. On a monochrome device, unless the app option BulkFunctionConvertTrueIsColor
' is set, colour permissions of "All" are lowered to "BlackOnly".
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Namespace V72toV61.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Builds a new V61 collection with one entry per source item, in the same order, and each
    ''' entry is a freshly created object. A Nothing source item yields a Nothing entry, because
    ''' ConvertItem returns Nothing for it. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.UserAuth.CTrackInfoCollection

        Dim newCollection As New DataObjectV61.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList

            newCollection.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next
        Return newCollection

    End Function

    ''' <summary>
    ''' Overwrites existing destination items in place instead of adding new ones, and returns how
    ''' many were overwritten. For example, with five destination items, intStartIndex 2, and items
    ''' 2 to 4 flagged Appended, Registered and Modified, the slots are 2 and 4. Three qualifying
    ''' source items then fill slots 2 and 4, and the call returns 2. destList itself is never
    ''' replaced, even though it is passed ByRef.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' aryIndex grows by one element per slot through ReDim Preserve and stays Nothing when no
        ' slot is found; intIndex is always its length.
        Dim aryIndex() As Integer = Nothing
        Dim intIndex As Integer = 0
        Dim intCount As Integer = 0

        With destList

            ' At least one destination item must lie at or after intStartIndex.
            ' Otherwise nothing is written and 0 is returned.
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    ' Only Appended or Modified destination items count as reusable slots; items
                    ' with any other flag are left untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve aryIndex(intIndex)
                            aryIndex(intIndex) = i
                            intIndex += 1
                    End Select
                Next

                ' Skipping the source loop when no slot was collected also keeps the code from
                ' indexing into a Nothing aryIndex.
                If intIndex > 0 Then
                    For Each item As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList

                        ' Source items with any other edit flag are neither copied nor given a
                        ' slot.
                        Select Case item.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The n-th qualifying source item always lands in the n-th
                                ' collected slot. Qualifying source items past the last slot are
                                ' left out.
                                If intCount >= intIndex Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value is not needed. Its edit flag is then replaced with
                                ' the mapped flag of the source item.
                                ConvertItem(item, .Item(aryIndex(intCount)), oAppOption, IsMonochrome)
                                intCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intCount

    End Function
    ''' <summary>
    ''' Returns Nothing and leaves dest unchanged when source is Nothing. Otherwise it fills dest,
    ''' or a new object when dest is Nothing, and returns that same object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV61.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing as the destination means TrackSetting is always replaced by a new
            ' object, even when a reused dest already held one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' When the source has no counter, dest's TrackCounter is not touched.
            If Not source.TrackCounter Is Nothing Then
                ' The counter is rebuilt from scratch, so any counters a reused dest held are
                ' discarded. Each of the five lists is then converted element by element, keeping
                ' its order and count.
                .TrackCounter = New DataObjectV61.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intIndex As Integer = 0
                    .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next

                End With
            End If
            ' Edit flags belong to different enums in the two versions, so the value is mapped
            ' through CCommon.GetEditFlag instead of being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings field by field. Values for the nested groups, such as TotalPrint and
    ''' FunctionLimit, are written into the sub-objects dest already holds rather than replacing
    ''' them. Because dest is ByRef, a caller passing a variable holding Nothing receives the new
    ''' object in it.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CTrackSetting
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

                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' Only copy, print and print-send permissions are adjusted here. For example, when
                ' IsMonochrome is True and the option is False, an EnableCopy2 of "All" becomes
                ' "BlackOnly", and any other value passes through unchanged. Scan and fax-send
                ' permissions are always copied as they are.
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

                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                End If
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. Callers here
    ''' always pass a Nothing literal, so each call yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying the size code and count for one size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With
        Return dest

    End Function
End Class
End Namespace
