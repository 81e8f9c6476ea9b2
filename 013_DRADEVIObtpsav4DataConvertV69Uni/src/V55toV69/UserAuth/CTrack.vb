' Converts user-authentication track records from the V55 device data objects into their V69
' counterparts. CreateCollection builds a new V69 list, while MoveCollection overwrites chosen
' items of an existing V69 list in place; both send each record through ConvertItem. ConvertItem
' hands the settings block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed down unchanged and is read only in
' ConvertTrackSetting.
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device

Namespace V55toV69.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Produces one output entry per source entry, in source order. Each entry is a newly created
    ''' V69 object because Nothing is passed as the destination. An empty source gives an empty
    ''' collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V55.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V69.UserAuth.CTrackInfoCollection
        Dim items As New V69.UserAuth.CTrackInfoCollection

        For Each item As V55.UserAuth.CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing source item, and that result is added as
            ' it is, so output positions still line up with the source.
            items.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return items
    End Function


    ''' <summary>
    ''' 移動・追加対象の項目へコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元</param>
    ''' <param name="destList">コピー先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>更新数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V55.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As V69.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer

        'ターゲットリストの更新範囲の生成
        Dim i As Integer, intCount As Integer = 0
        ' Grows by one slot for each matching dest position. It stays Nothing when nothing
        ' matches, which is why it is read only when intTargetCount is above zero.
        Dim indexList() As Integer = Nothing
        Dim intTargetCount As Integer = 0
        ' Nothing is scanned or copied unless intStartIndex is at most destList.Count - 1. For
        ' example, with a Count of 5, a start of 5 or more returns 0.
        If intStartIndex <= destList.Count - 1 Then

            For i = intStartIndex To destList.Count - 1
                ' Only dest items flagged Appended or Registered become reusable slots. Modified
                ' dest items are not collected here, though Modified source items are copied
                ' below.
                Select Case destList.Item(i).EditFlag
                    Case V69.Common.CEnumDefine.EEditFlag.Appended, V69.Common.CEnumDefine.EEditFlag.Registered
                        ReDim Preserve indexList(intTargetCount)
                        indexList(intTargetCount) = i
                        intTargetCount += 1
                End Select
            Next

            '変更が存在している場合のみコピーする
            If intTargetCount > 0 Then
                ' Source items flagged Add, Edit or UnChg fill the collected dest slots in order,
                ' so the nth such item overwrites the nth flagged dest item. Items with other
                ' flags are skipped and take no slot. Qualifying source items beyond intTargetCount
                ' are not written.
                For Each item As V55.UserAuth.CTrackInfo In sourceList
                    Select Case item.EditFlag
                        Case V55.Common.CEnumDefine.EEditFlag.Appended, V55.Common.CEnumDefine.EEditFlag.Modified, V55.Common.CEnumDefine.EEditFlag.Registered
                            If intCount >= intTargetCount Then Exit For
                            ' ConvertItem writes into the existing dest object and its return
                            ' value is ignored, so the list entry itself is updated. Example: dest
                            ' flags Registered, Modified, Appended, Registered with a start of 1
                            ' give slots 2 and 3. Source flags Appended, another flag, Registered,
                            ' Modified then send the first item to slot 2 and the third to slot 3.
                            ' The loop stops at the fourth, and the method returns 2.
                            ConvertItem(item, destList.Item(indexList(intCount)), IsMonochrome)
                            intCount += 1
                    End Select
                Next
            End If

        End If

        ' Number of dest items overwritten, never more than the number of collected slots.
        Return intCount

    End Function


    ''' <summary>
    ''' プロパティをコピーする
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V55.UserAuth.CTrackInfo, _
                                       ByVal dest As V69.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As V69.UserAuth.CTrackInfo


        Dim i As Integer

        ' A Nothing source returns before dest is touched, so a supplied dest keeps its contents.
        If source Is Nothing Then
            Return Nothing
        End If
        ' Without a dest, a new object is built. With one, that object is updated and the same
        ' reference is returned.
        If dest Is Nothing Then
            dest = New V69.UserAuth.CTrackInfo
        End If


        ' TrackSetting is always replaced by a newly built object, because Nothing is passed as
        ' its destination, so no earlier setting values survive on a reused dest.
        With dest

            'トラック設定
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            'トラックカウンタ
            If source.TrackCounter IsNot Nothing Then
                ' A new counter block is created only when the source has one. Otherwise
                ' dest.TrackCounter is left as it was, so a reused dest keeps its previous
                ' counters.
                .TrackCounter = New V69.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0

                    '用紙種類別カウンタ変換
                    .TotalCounterList = New V69.UserAuth.Parameter.CTypeCounterCollection

                    ' Each counter list is a new collection filled entry by entry, so no stale
                    ' counters remain on a reused dest. The source lists must not be Nothing,
                    ' since Count is read directly.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    '用紙種類別カウンタ変換
                    .CopyCounterList = New V69.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    '用紙種類別カウンタ変換
                    .PrintCounterList = New V69.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    '用紙種類別カウンタ変換
                    .ScanFaxCounterList = New V69.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    '用紙サイズ別カウンタ変換
                    .TotalSizeCounterList = New V69.UserAuth.Parameter.CSizeCounterCollection

                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next


                End With

            End If

            ' EditFlag and IsExecuteCounterClear are copied whether or not a counter block
            ' existed. The flag is passed through Common.CCommon.GetEditFlag rather than assigned
            ' directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function


    ''' <summary>
    ''' トラック設定変換
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V55.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As V69.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As V69.UserAuth.Parameter.CTrackSetting


        ' Callers in this file pass Nothing, so a new setting object is always created for them.
        ' Because the parameter is ByRef, that object also reaches a caller that passes a
        ' variable.
        If dest Is Nothing Then
            dest = New V69.UserAuth.Parameter.CTrackSetting
        End If

        ' The source and each of its sub-settings are read without checks, so none of them may be
        ' Nothing.
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Nested values are written into the sub-objects that dest already holds, rather than
            ' replacing those sub-objects.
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
                ' For colour devices the three limits below copy unchanged. For monochrome devices
                ' a BlackOnly value becomes All and any other value copies as it is. For example,
                ' EnableCopy2 of BlackOnly gives All when IsMonochrome is True and stays BlackOnly
                ' when it is False.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    'BlackOnlyをAllに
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
                ' Scan and fax-send limits copy the same way whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest

    End Function


    ''' <summary>
    ''' 種類別カウンタ
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V55.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V69.UserAuth.Parameter.CTypeCounter) As V69.UserAuth.Parameter.CTypeCounter


        If dest Is Nothing Then
            dest = New V69.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Only the counter type and count are carried over, into a new object or the supplied
            ' one, and the source must not be Nothing.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' サイズ別カウンタ
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V55.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V69.UserAuth.Parameter.CSizeCounter) As V69.UserAuth.Parameter.CSizeCounter


        If dest Is Nothing Then
            dest = New V69.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' Copies the size code and count into a new or supplied object and returns it. The
            ' source must not be Nothing.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class
End Namespace
