' Converts user-authentication track records from V51 data objects into V60 data objects.
' CreateCollection builds a new V60 collection from every source entry. MoveCollection instead
' writes selected source entries into entries that already exist in a V60 collection. Both send
' each record through ConvertItem, which rebuilds the settings with ConvertTrackSetting and the
' counter lists with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed
' unchanged down to ConvertTrackSetting, the only place it changes any value.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V51toV60.Common

Namespace V51toV60.UserAuth
''' <summary>
''' All members are Shared and the class keeps no fields, so nothing is carried from one call to the
''' next.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' Track管理項目をすべて変換します。
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <returns>DataObjectV60形式データ</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection
        ' 出力データを作成
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

        ' すべてのデータについて通常項目へ変換
        Dim track As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo
        ' Each entry is converted with Nothing as the target, so every V60 item is a new object
        ' and source order is kept. A Nothing entry in sourceList makes ConvertItem return
        ' Nothing, and that Nothing is added as it is.
        For Each track In sourceList
            destList.Add(ConvertItem(track, Nothing, IsMonochrome))
        Next

        ' With an empty sourceList the result is an empty collection, not Nothing.
        Return destList
    End Function

    ''' <summary>
    ''' Track管理項目をすべて変換します。
    ''' </summary>
    ''' <param name="sourceList">入力データ</param>
    ''' <param name="destList">出力先データ</param>
    ''' <param name="intStartIndex">変換を開始するインデックス</param>
    ''' <returns>destList（複数）に変換されたコレクションの数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' intIdx walks the destination from intStartIndex onward to find target entries.
        Dim intIdx As Integer
        ' idxArray holds the destination indexes of the targets and grows one slot for each match.
        ' idxArraySize counts those matches.
        Dim idxArray As Integer() = Nothing
        Dim idxArraySize As Integer = 0
        ' idxArrayIdx points at the next unused target. Its final value is the function's result.
        Dim idxArrayIdx As Integer = 0

        With destList
            ' intStartIndexから末尾までに存在する初期登録データを取得
            If intStartIndex <= .Count - 1 Then
                ' This scan runs only when intStartIndex is a valid index. If intStartIndex is
                ' past the last entry, nothing changes and 0 is returned.
                For intIdx = intStartIndex To .Count - 1
                    ' Only destination entries whose V60 EditFlag is Modified become targets. All
                    ' other entries are left alone.
                    If .Item(intIdx).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified _
                    OrElse .Item(intIdx).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' ReDim Preserve enlarges the array to idxArraySize + 1 slots and keeps
                        ' the earlier slots. For example, matches at indexes 3 and 5 give idxArray
                        ' = {3, 5} and idxArraySize = 2.
                        ReDim Preserve idxArray(idxArraySize)
                        idxArray(idxArraySize) = intIdx
                        idxArraySize += 1
                    End If
                Next

                ' 変換する初期登録データが存在すれば変換実行
                If idxArraySize > 0 Then
                    Dim track As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo
                    ' Source entries are matched to targets in order. With source flags
                    ' [Registered, other, Appended] and targets {3, 5}, the first entry goes to
                    ' index 3. The second is skipped without using up a target, and the third goes
                    ' to index 5.
                    For Each track In sourceList
                        Select Case track.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Once every target is used, the loop stops. Any remaining
                                ' qualifying source entries are not converted.
                                If idxArrayIdx >= idxArraySize Then
                                    Exit For
                                End If
                                ' The existing destination object is passed in, so ConvertItem
                                ' updates it in place. The returned reference is therefore not
                                ' needed.
                                ConvertItem(track, .Item(idxArray(idxArrayIdx)), IsMonochrome)
                                idxArrayIdx += 1
                        End Select
                    Next
                End If

            End If
        End With

        ' This is the number of destination entries that were overwritten. It is 0 when there were
        ' no targets or when sourceList had no qualifying entries.
        Return idxArrayIdx
    End Function

#Region "Track項目"
    ''' <summary>
    ''' Track通常項目1件を変換します。（V51→V60）
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing before any destination object is created or changed.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A destination passed in is updated in place and returned. Otherwise a new one is
        ' created.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
        End If

        Dim intIdx As Integer
        ' TrackSetting is always replaced by a new object, because Nothing is passed as its
        ' target. This holds even when dest already existed.
        With dest
            ' Track通常項目変換(V51→V60)
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, TrackCounter is not touched. A reused dest therefore
            ' keeps the counter it already had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ' 使用制限管理項目ごとのカウンタ（トータルカウンタリスト）
                    intIdx = 0
                    ' Each counter list is created again rather than cleared, so a reused dest
                    ' never mixes old and new counters. Each list keeps the count and order of the
                    ' source list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' The source's TotalCounterList and the other four lists must be non-null,
                    ' because their Count is read directly.
                    For intIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIdx), Nothing))
                    Next
                    ' 使用制限管理項目ごとのカウンタ（コピーカウンタリスト）
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIdx), Nothing))
                    Next
                    ' 使用制限管理項目ごとのカウンタ（Printカウンタリスト）
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIdx), Nothing))
                    Next
                    ' 使用制限管理項目ごとのカウンタ（Fax送信カウンタリスト）
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIdx), Nothing))
                    Next
                    ' 使用枚数管理項目ごとのカウンタ（使用枚数カウンタリスト）
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIdx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIdx), Nothing))
                    Next
                End With
            End If

            ' The V51 edit flag is converted to the V60 enumeration by CCommon.GetEditFlag, not
            ' copied.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied unchanged. It is set whether or not a counter
            ' was present.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' TrackSetting型変換処理(V51→V60)
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a new instance created here is also handed back to the caller's
        ' variable. source and its nested setting objects must be non-null, because they are read
        ' without checks.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' トラック使用枚数制限値
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            ' モノクロプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            ' カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            ' ボックス番号制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ' 機能別使用制限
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
                ' On a color device, the three values are copied unchanged. On a monochrome
                ' device, "BlackOnly" is changed to "All" and any other value passes through. For
                ' example, IsMonochrome = True with EnablePrint2 = "BlackOnly" gives "All".
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' The comparison is an exact string match, so a value that differs only in
                    ' case is copied unchanged.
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
                ' Scan and fax-send values ignore IsMonochrome and are always copied.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' コピーカスタムパターン
            With .CopyCustomPattern
                ' Both custom patterns are always switched off, and nothing is read from the
                ' source for them.
                .IsEnable = False
            End With
            ' スキャンカスタムパターン
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' TypeCounter型変換処理(V51→V60)
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        ' A new counter is created only when the caller passes Nothing. Because dest is ByRef, the
        ' caller's variable then points to it.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Only the counter type and count are carried over, and source must not be Nothing.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter型変換処理(V51→V60)
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        ' This follows the same create-if-missing rule as ConvertTypeCounter, so a destination
        ' passed in is overwritten in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' The size code and count are copied one-to-one with no mapping between versions.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
