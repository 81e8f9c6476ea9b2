' Converts user-authentication track records from the V53 data objects into V74 ones.
' CreateCollection builds a fresh V74 collection by passing every V53 item through ConvertItem.
' MoveCollection instead overwrites existing V74 items in place, pairing them by position with V53
' items chosen by edit flag. ConvertItem rebuilds the setting through ConvertTrackSetting and each
' counter list through ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag.
' IsMonochrome is passed down to ConvertTrackSetting, where it affects only three function-limit
' strings, and the Shared methods keep no state between calls.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter


Namespace V53toV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts each source item, in enumeration order, into a newly created V74 item; an empty
    ''' source yields an empty collection, and a Nothing source entry is added as Nothing because
    ''' ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection

        Dim item As DataObjectV53.Device.UserAuth.CTrackInfo
        For Each item In sourceList
            destList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return destList

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, IsMonochrome As Boolean) As Integer

        Dim item As DataObjectV53.Device.UserAuth.CTrackInfo
        ' Holds the destination indexes of slots that may receive converted data; it grows by one
        ' with ReDim Preserve for each slot found and stays Nothing when none qualify.
        Dim CreateIndexList() As Integer = Nothing
        Dim CreateIndex As Integer = 0
        Dim i As Integer = 0

        Dim intLoop As Integer

        With destList
            'destListに設定すべきオブジェクトの配列の作成
            If intStartIndex <= (.Count - 1) Then
                For intLoop = intStartIndex To .Count - 1
                    ' Only destination items flagged Appended or Modified, from intStartIndex
                    ' onward, can receive data, and all others are left untouched. Example: with
                    ' start 2 and flags Appended, other, Modified at indexes 2 to 4,
                    ' CreateIndexList becomes {2, 4}.
                    Select Case .Item(intLoop).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve CreateIndexList(CreateIndex)
                            CreateIndexList(CreateIndex) = intLoop
                            CreateIndex += 1
                        Case Else
                    End Select
                Next
                ' Pairing is positional: the nth source item whose flag is Undefined, New_ or
                ' Update is written into the nth collected slot. Qualifying items beyond the
                ' last slot are not converted.
                If CreateIndex > 0 Then
                    For Each item In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged Registered, Appended or Modified are used in
                            ' order, and any other flag is skipped without using a slot. With
                            ' slots {2, 4}, the first two qualifying source items are written into
                            ' destination items 2 and 4.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot has been filled, so any further
                                ' qualifying source items are ignored.
                                If i >= CreateIndex Then Exit For
                                ' The return value is discarded because ConvertItem writes
                                ' directly into the existing destination object passed to it.
                                ConvertItem(item, .Item(CreateIndexList(i)), IsMonochrome)
                                i += 1
                            Case Else
                        End Select

                    Next
                End If
            End If
            ' Returns how many destination items were overwritten, which is never more than the
            ' number of collected slots.
            Return i
        End With
    End Function
    '*********************************************************
    '   ユニティ  -->  ユニティ　　個別変換領域
    '   CTrackInfoのアイテムの変換※要約すべき場合、編集して下さい。
    '*********************************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
        ' A missing source produces Nothing and leaves any supplied dest unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        'conv
        If dest Is Nothing Then
            ' Without an existing target a fresh item is created; otherwise the caller's object is
            ' modified in place and also returned.
            dest = New DataObjectV74.Device.UserAuth.CTrackInfo
        End If
        With dest
            ' Nothing is passed as the target, so the track setting is always a newly built object
            ' that replaces whatever dest held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest keeps its current TrackCounter; otherwise that
            ' counter is replaced by a new one rather than merged.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim index As Integer = 0

                    ' Each counter list is rebuilt from scratch, copying entries one by one in the
                    ' same order, so an empty source list gives an empty destination list.
                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

            ' The V53 edit flag is translated to the V74 enumeration by the shared common helper
            ' instead of being cast directly.
            .EditFlag = DataConvertV74.UnityToUnity.V53toV74.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so a caller passing a Nothing variable gets the newly created setting back
    ''' through the argument as well as the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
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

            ' Nested settings are copied field by field into the sub-objects dest already holds,
            ' not replaced by new instances.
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

            ' Only IsSend is carried across for colour send.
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

                ' When IsMonochrome is False, the three strings are copied unchanged. When it is
                ' True, "BlackOnly" is rewritten to "All" and any other value is copied. Example:
                ' EnableCopy2 "BlackOnly" with IsMonochrome True becomes "All", while "None" stays
                ' "None".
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

                ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. A target is created when dest is Nothing and is handed
    ''' back through both the ByRef argument and the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Copies the size code and count into a new or supplied size counter, following the same
    ''' create-if-Nothing pattern as ConvertTypeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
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
