' Converts user-authentication track data from the V50 data objects into their V345 counterparts,
' either as a fresh list or by writing into slots of an existing V345 list. CreateCollection and
' MoveCollection both go through ConvertItem, which builds the track setting through
' ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter. All members are shared and stateless, and each conversion writes into a dest
' object that it is handed or creates itself.
Namespace V50toV345.UserAuth

Public Class CTrack

    ''' <summary>
    ''' Create CTrack List
    '''   マスタリストを複製し、コピーしたリストを返す
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection
        ' The result keeps the source order, with one entry per source item.
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection()

        For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate a new V345 item, so no target object is
            ' shared with another list.
            destList.Add(CTrack.ConvertItem(trackInfo, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Move Collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim aryEdit() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intMovedCount As Integer = 0

        With destList
            ' Runs only when intStartIndex is at or below the last index of destList; otherwise nothing
            ' is filled and 0 is returned.
            If intStartIndex < .Count Then
                ' First pass: collect, in ascending order, the indices of Appended entries from
                ' intStartIndex on. These are the slots the converted items will be written into.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one element per match. After the loop intCount
                            ' equals its length, and the array stays Nothing when nothing matches.
                            ReDim Preserve aryEdit(intCount)
                            aryEdit(intCount) = i
                            intCount += 1
                    End Select
                Next
                If intCount > 0 Then
                    ' Second pass: source items flagged Registered, Modified or Deleted fill the
                    ' collected slots in order. Other source items are skipped. For example, with
                    ' slots {2, 4} and source flags [Registered, Modified, Deleted], the first two
                    ' items go into indices 2 and 4 and the third is never used.
                    For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                        Select Case trackInfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops as soon as every slot is filled, so extra matching source
                                ' items are ignored rather than indexing past the array.
                                If intMovedCount >= intCount Then
                                    Exit For
                                End If
                                ' The return value is not used because ConvertItem writes straight
                                ' into the existing destList item it is given.
                                CTrack.ConvertItem(trackInfo, destList.Item(aryEdit(intMovedCount)))
                                intMovedCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' This counts the slots that were overwritten, which can be fewer than the slots found
        ' when the source has too few matching items.
        Return intMovedCount
    End Function

    ''' <summary>
    ''' Convert CTrackInfo
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                              ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo

        'オブジェクトなし
        If source Is Nothing Then
            ' A missing source yields Nothing even when a dest was supplied, and that dest is left
            ' untouched.
            Return Nothing
        End If

        'デスティネーションがなければ新規作成
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CTrackInfo()
        End If

        With dest

            '追跡設定
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

            '計数器
            If Not (source.TrackCounter Is Nothing) Then
                ' A new counter object replaces any existing one, so a reused dest never keeps
                ' stale counter entries.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'UCD35-25 追加 合計カウンター追加に対応
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each counter list is rebuilt from scratch and keeps the source order. An
                    ' empty source list gives an empty list, but the source list itself must not
                    ' be Nothing.
                    For i As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    'UCD35-25 追加
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    'UCD35-25 追加 プリンタのカウンター追加に対応
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    ' Size counters go through ConvertSizeCounter, while the four lists above go
                    ' through ConvertTypeCounter.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The V50 edit flag is passed through the shared mapping in Common.CCommon rather than
            ' being copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CTrackSetting
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a caller's variable that was Nothing receives the new object.
        ' Source has no Nothing check and is dereferenced throughout.
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            'トラックパスワード
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            'トータルプリント枚数
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'モノクロ
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here and in ColorPrint are replaced by the
                ' function-limit block below, which decides their final values.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'カラー
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'ボックス作成制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能制限
            With source.FunctionLimit
                ' The "All" check across all three functions is made before any "BlackOnly" check.
                ' For example, EnableCopy2 = "BlackOnly" with EnableScan2 = "All" enables both
                ' colour and black-and-white printing. String.Equals is case-sensitive, and a
                ' Nothing value never matches.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnableScan2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnableScan2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any other value, including Nothing, disables both kinds of printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Only the fax-send and print-send limits control colour sending, and the result
                ' replaces the IsSend copied above.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnablePrintSend2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CTypeCounter
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

        'デスティネーションがなければ新規作成
        If (dest Is Nothing) Then
            ' Passing Nothing from ConvertItem means a new counter is allocated for every entry.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' The two fields are copied as they are, with no mapping of counter type codes between
            ' versions.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert CSizeCounter
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

        'デスティネーションがなければ新規作成
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            ' The size code and count are copied as they are. Only the container type differs
            ' between versions.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
