' Converts user-authentication track data, meaning track settings plus per-type and per-size
' counters, from V422 data objects into V612 data objects. CreateCollection builds a new V612
' collection with one converted item per source item. MoveCollection instead writes converted data
' into existing destination items flagged Registered or Modified, pairing them in order with
' source items that carry the same flags. Both paths go through ConvertItem, which hands the
' setting to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed down unchanged and only matters in ConvertTrackSetting, where it
' decides how function-limit enable values are derived.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4

Namespace V422toV612.UserAuth
Public Class CTrack

#Region "CollectionをV422→V612に変換"
    ''' <summary>
    ''' Each item is converted with Nothing as the destination, so ConvertItem allocates a fresh
    ''' V612 item every time. An empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
        Dim returnValue As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
            ' If a source item is Nothing, ConvertItem returns Nothing, and that Nothing is added
            ' as an entry of the result.
            returnValue.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return returnValue
    End Function

    ''' <summary>コレクションのデータを情報移行先にURCSでもらったデータをマージする</summary>
    ''' <param name="sourceList">情報移行先(UrcsDataConverter)にURCSでもらった情報</param>
    ''' <param name="destList">移行元にGetAllで取得した情報</param>
    ''' <param name="intStartIndex">取得済みの個数をセット</param>
    ''' <returns>更新した数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        '宣言
        Dim i As Integer = 0
        ' The array starts unallocated and is read only when intCount is above zero, so it is
        ' never indexed while empty.
        Dim intTmp() As Integer                         '情報移行元の取得済み個所のインデックス
        Dim intCount As Integer                         '更新個数
        Dim intIndex As Integer                         'indexをループするためのカウンタ
        '初期化
        intCount = 0
        intIndex = 0

        '移行元の取得済みのインデックスを取得
        With destList
            ' Only destination positions from intStartIndex up to Count - 1 are scanned for
            ' writable slots; earlier positions are never touched.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    ' Example: destination flags are Registered, another flag, Modified,
                    ' Registered, and intStartIndex is 1. The scan skips position 0 and also
                    ' position 1, whose flag does not qualify, and collects intTmp = {2, 3}, so
                    ' intCount is 2.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per qualifying item, so after the third
                            ' hit it holds indexes 0 to 2.
                            ReDim Preserve intTmp(intCount)         'データ取得済み分のサイズ作成
                            intTmp(intCount) = i                    '取得済み情報のインデックスを記憶
                            intCount += 1                           '取得済みの個数
                    End Select
                Next
                '移行元の取得済み分のデータを更新
                If intCount > 0 Then
                    For Each infoItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                        ' Only Registered or Modified source items use up a slot. Other source
                        ' items are skipped without advancing intIndex, so the pairing is by order
                        ' among qualifying items on both sides.
                        Select Case infoItem.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                  DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                  DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every collected slot has been filled, any remaining
                                ' qualifying source items are dropped. With the example above, a
                                ' third qualifying source item stops the loop and 2 is returned.
                                If intIndex >= intCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value is not needed here.
                                ConvertItem(infoItem, .Item(intTmp(intIndex)), IsMonochrome)
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns the number of source items written, not the number of slots found. It is 0 when
        ' no slot qualified or when intStartIndex is not below Count.
        Return intIndex
    End Function

#End Region

#Region "ItemをV422→V612に変換"
    ''' <summary>設定情報を情報移行元(UrcsDataConverter)のコレクションのユーザー情報に移行</summary>
    ''' <param name="source">取得した情報</param>
    ''' <param name="dest">情報移行先(UrcsDataConverter)に対応した情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
        ' A Nothing source leaves any supplied destination untouched and returns Nothing.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo

        Dim intIndex As Integer
        '設定更新　Track
        With dest
            ' Nothing is passed as the destination, so TrackSetting is always replaced by a newly
            ' built object instead of being updated in place.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter keeps whatever it already held,
            ' which matters for items reused by MoveCollection.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    intIndex = 0
                    ' Each counter list is rebuilt from scratch and filled in source order, so
                    ' counters previously held by a reused destination are discarded.
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next
                End With
            End If
            ' The two versions use distinct EditFlag enum types, so the flag is translated through
            ' CCommon.GetEditFlag instead of being assigned directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function


#End Region

#Region "CTrackInfo詳細変換"
    ''' <summary>アクセスコントロールトラック変換</summary>
    ''' <param name="source">Get情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a newly created setting is also written back to the caller's variable
        ' as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            ' Identity, name, password and stop fields are copied one-to-one without any
            ' transformation.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            '基本設定
            With .TotalPrint
                ' These nested With blocks write into sub-objects that dest already holds; this
                ' method never creates TotalPrint, BwPrint, ColorPrint, ColorSend or
                ' BoxNumberLimit on dest.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint                               '白黒プリント制限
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
            With .BoxNumberLimit                        'ボックス指定制限
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            '機能制限
            With .FunctionLimit
                ' Enable2各値 = Limit値 + Enable値
                If IsMonochrome = False Then
                    'カラー機
                    'Enable
                    '印刷（白黒） & 印刷（カラー）
                    If source.ColorPrint.IsPrint And source.BwPrint.IsPrint Then
                        ' Enable2.Enable:  All
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableCopy2 = "All"
                        ' On a colour device, copy, scan and print share one value chosen from the
                        ' two print permissions. Both allowed or colour-only gives All,
                        ' black-and-white-only gives BlackOnly, and neither gives Off. For
                        ' example, ColorPrint.IsPrint = True with BwPrint.IsPrint = False still
                        ' yields All.
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False And source.BwPrint.IsPrint = True Then
                        ' Enable2.Enable:  BlackOnly
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True And source.BwPrint.IsPrint = False Then
                        ' Enable2.Enable:  All
                        ' Enable2.Limit :  HFPした時にBWを消す
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' Enable2.Enable:  Off
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print-send depend only on ColorSend.IsSend. This branch has no
                    ' Off case, so these two values are never stricter than BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        '送信（カラー）
                        ' Enable2.Enable:  All
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        '送信（白黒）
                        ' Enable2.Enable:  BlackOnly
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                ElseIf IsMonochrome = True Then
                    'モノクロ機
                    ' Enable2.Enable:  All
                    ' Enable2.Limit :  HFPした時に消す
                    .EnableCopy2 = "All"
                    ' On a monochrome device, copy, print and print-send are set to All whatever
                    ' the print permissions say. Scan moves into the send decision here, unlike
                    ' the colour branch, where scan follows the print permissions.
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        '送信（カラー）
                        ' Enable2.Enable:  All
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        '送信（白黒）
                        ' Enable2.Enable:  BlackOnly
                        ' Enable2.Limit :  HFPした時に消す
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            With .CopyCustomPattern
                ' Custom copy and scan patterns are disabled unconditionally; nothing from the
                ' source affects them.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    ''' <summary>アクセスコントロールトラックタイプ別カウンタ変換</summary>
    ''' <param name="source">Get情報</param>
    ''' <param name="dest">Count情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            ' ConvertItem always passes Nothing, so on that path every converted counter is a new
            ' object.
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' The counter type and count are copied unchanged, so the V612 list ends up with the
            ' same length and order as the V422 list.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>アクセスコントロールトラック用紙サイズ別カウンタ</summary>
    ''' <param name="source">Get情報</param>
    ''' <param name="dest">Count情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            ' As with the type counter, a missing destination is created and handed back through
            ' the ByRef parameter.
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' The size code is carried over as is, without any mapping between the two versions.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
