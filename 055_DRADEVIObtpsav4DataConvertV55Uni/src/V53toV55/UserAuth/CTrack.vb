' Converts V53 user-authentication track records, meaning track settings and per-track counters,
' into their V55 counterparts. CreateCollection builds a fresh V55 collection with one converted
' item per source, while MoveCollection writes converted sources into existing V55 slots that are
' marked free and reuses those slot objects. Both go through ConvertItem, which hands the setting
' block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' The IsMonochrome flag is passed down to ConvertTrackSetting, where it alone changes how the
' copy, print and print-and-send restrictions are mapped. All methods are Shared and keep no state
' between calls.
Namespace V53toV55.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Every source element is converted whatever its EditFlag, and each gets a new V55 object
    ''' because Nothing is passed as the destination. A Nothing element makes ConvertItem return
    ''' Nothing, and that value is what gets passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV55.Device.UserAuth.CTrackInfoCollection
        For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' buf collects the indices of free destination slots and cnt counts them. ControlCnt
        ' counts the sources actually written and is also the return value.
        Dim i As Integer
        Dim cnt As Integer = 0
        Dim buf() As Integer = Nothing
        Dim ControlCnt As Integer = 0

        With destList

            ' Nothing is done and 0 is returned unless intStartIndex is at or below Count - 1. Only
            ' slots from intStartIndex onward are scanned, and only Deleted or NotUse slots count
            ' as free.
            If intStartIndex <= .Count - 1 Then
                ' 使用を終了するアイテム数を設定する
                For i = intStartIndex To .Count - 1
                    ' The destination slot's own V55 EditFlag decides whether it is free. Indices
                    ' are gathered in ascending order, so the lowest free slots are filled first.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ' Device側は32分のため、最大32件の登録数を超えない
                            ReDim Preserve buf(cnt)
                            buf(cnt) = i
                            cnt = cnt + 1
                        Case Else
                            'not continue.
                    End Select
                Next

                '使用を終了するユニットにデータをコピー
                If cnt > 0 Then
                    ' Sources are taken in collection order. Those with any other flag are skipped
                    ' and use up no slot.
                    For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' buf is indexed directly, so qualifying sources beyond the free
                                ' slots are left out. The converted data is written into the
                                ' existing slot object rather than a new one.
                                If ControlCnt >= cnt Then Exit For
                                ' The return value of ConvertItem is not needed here, because the
                                ' slot object passed in as dest is filled in place and stays in
                                ' destList.
                                ConvertItem(source, .Item(buf(ControlCnt)), IsMonochrome)
                                ' 処理したユニット数をカウント
                                ControlCnt += 1
                            Case Else
                                'not continue.
                        End Select
                    Next
                End If
            End If
        End With
        ' Example: destList has 5 items, intStartIndex is 2 and items 2 and 4 qualify, so buf is
        ' {2, 4}. With three Registered sources, the first two go into slots 2 and 4, the third
        ' hits the Exit For, and 2 is returned.
        Return ControlCnt
    End Function

    ''' <summary>
    ''' [Track情報]クラスを変換します。
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing and leaves any passed dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        ' With a passed dest, its object is overwritten in place and the same reference is
        ' returned.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.CTrackInfo
        End If
        Dim intCnt As Integer

        With dest
            ' A new setting object is always built here, so an existing TrackSetting on a reused
            ' dest is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, dest.TrackCounter is left as it was, so a
            ' reused slot keeps its previous counters.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV55.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '---------------------------
                    '累計枚数
                    intCnt = 0
                    ' Each counter list is rebuilt from scratch with new entries in source order.
                    ' Count is read on each source list, so none of them may be Nothing.
                    .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCnt), Nothing))

                    Next

                    '---------------------------
                    'コピー枚数
                    .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCnt), Nothing))
                    Next
                    '---------------------------
                    'プリント枚数
                    .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCnt), Nothing))
                    Next
                    '---------------------------
                    'Send/Fax枚数
                    .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCnt), Nothing))
                    Next
                    '---------------------------
                    'サイズ別枚数
                    .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters take the same path, but through ConvertSizeCounter.
                    For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCnt), Nothing))
                    Next
                End With
            End If

            ' The flag is mapped through GetEditFlag instead of being assigned, because source and
            ' destination use separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' [Track設定]クラスを変換します。
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller that passes a variable receives the newly created object.
        ' source is not checked, and a Nothing source fails on its first member access.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested groups on dest are read as they stand and written in place, so TotalPrint
            ' and the groups after it must already exist on dest.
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

                '### 2010.07.08 YWVはV53からの対応だが、2色機でのGRY予約はコピー、印刷、プリントアンドセンドから消失し、スキャン、FAX送信に復活する。
                '### 余計な予約を復活してしまう懸念があるため、2色機でGRY予約がされていれば、印刷系機能への設定はALL予約にコンバートする。 ↓ START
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
                '### 2010.07.08 YWVはV53からの対応だが、2色機でのGRY予約はコピー、印刷、プリントアンドセンドから消失し、スキャン、FAX送信に復活する。
                '### 余計な予約を復活してしまう懸念があるため、2色機でGRY予約がされていれば、印刷系機能への設定はALL予約にコンバートする。 ↑ END

                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With


        Return dest
    End Function

    ''' <summary>
    ''' [種別カウンタ]クラスを変換します。
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
        ' Same pattern as ConvertTrackSetting: a new object is created only when dest is Nothing,
        ' and source is not checked.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' [サイズ別カウンタ]クラスを変換します。
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
        ' Mirrors ConvertTypeCounter, copying the size code and the count into the given or newly
        ' created object.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class

End Namespace
