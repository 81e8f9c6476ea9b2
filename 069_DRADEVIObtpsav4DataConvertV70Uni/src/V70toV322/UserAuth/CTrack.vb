' Converts user-authentication track records from the V70 data-object model into the V322 model,
' one record at a time or as whole collections. CreateCollection builds a new V322 list, and
' MoveCollection writes V70 edits into existing V322 entries from a start index onward. Both go
' through ConvertItem, which delegates the restriction settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. All members are Shared and keep no
' state between calls.
Namespace V70toV322.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' 作成
        ''' </summary>
        ''' <param name="sourceList">V70 track list</param>
        ''' <returns>V322 track list</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
            ' Passing Nothing as the destination makes ConvertItem allocate a fresh V322 item for
            ' every source entry. A Nothing entry in sourceList therefore adds Nothing to the
            ' result, because ConvertItem returns Nothing for a Nothing source.
            Dim intRet As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim sourceTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo
            For Each sourceTrackInfo In sourceList
                intRet.Add(CTrack.ConvertItem(sourceTrackInfo, Nothing))
            Next
            Return intRet
        End Function

        ''' <summary>
        ''' 上書き
        ''' </summary>
        ''' <param name="sourceList">V70 track list</param>
        ''' <param name="destList">V322 track list</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>移動データ数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef but is never reassigned. Its existing items are overwritten in
            ' place.
            Dim sourceTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo
            ' Holds the destination indexes that may receive converted data, in ascending order.
            ' It grows by one slot per match through ReDim Preserve.
            Dim intTargetList() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intMoveCount As Integer = 0

            Dim i As Integer
            With destList
                ' Nothing is moved unless intStartIndex is at most the last index. With a Count of
                ' 5, a start of 3 scans indexes 3 and 4, while a start of 5 returns 0.
                If intStartIndex <= (.Count - 1) Then
                    'ADD,UPD,TMPのデータを取得する
                    For i = intStartIndex To .Count - 1
                        ' Only destination items whose EditFlag is Modified are collected as
                        ' targets.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified,
                                 DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim to index intTargetCount gives the array intTargetCount + 1
                                ' slots, so each new target index fits at the end.
                                ReDim Preserve intTargetList(intTargetCount)
                                intTargetList(intTargetCount) = i
                                intTargetCount += 1
                        End Select
                    Next

                    'ADD,UPD,TMPの件数が１件以上ある場合
                    If intTargetCount > 0 Then
                        ' Source items are paired with targets in order: the n-th Appended or
                        ' Modified source item goes to the n-th collected target. For example, if
                        ' targets are {2, 4} and the source has three such items, the first two
                        ' are written into indexes 2 and 4, and the third is skipped.
                        For Each sourceTrackInfo In sourceList
                            Select Case sourceTrackInfo.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified,
                                     DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'ターゲットが決まっているので、ここでconvertする
                                    CTrack.ConvertItem(sourceTrackInfo, .Item(intTargetList(intMoveCount)))
                                    intMoveCount = intMoveCount + 1
                                    ' Stops once every target slot is filled, so intTargetList is
                                    ' never read past its end.
                                    If intMoveCount >= intTargetCount Then Exit For
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of destination items overwritten. It is smaller than the
            ' target count when the source has fewer Appended or Modified items, and it is 0 when
            ' there is no target.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' 1項目変換
        ''' </summary>
        ''' <param name="source">V70オブジェクト</param>
        ''' <param name="dest">V322オブジェクト</param>
        ''' <returns>V322オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing even when a destination was supplied, and that
            ' destination is left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When a destination is given, it is updated and returned, so the caller's object is
            ' changed in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Passing Nothing builds a new V322 setting, which replaces any TrackSetting the
                ' destination already held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                'counter追加
                If source.TrackCounter Is Nothing = False Then
                    ' A new counter object replaces the existing one, so the counter lists are
                    ' rebuilt and not merged. If source.TrackCounter is Nothing, this block is
                    ' skipped and the destination keeps its previous TrackCounter.
                    .TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim cnt As Integer = 0
                        '総ページ数
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' With an empty source list, the loop runs from 0 to -1 and adds nothing,
                        ' which leaves an empty V322 collection.
                        For cnt = 0 To CInt(source.TrackCounter.TotalCounterList.Count) - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(cnt), Nothing))
                        Next
                        'COPY
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To CInt(source.TrackCounter.CopyCounterList.Count) - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(cnt), Nothing))
                        Next
                        'PRINT
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To CInt(source.TrackCounter.PrintCounterList.Count) - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(cnt), Nothing))
                        Next
                        'Scan_Fax
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To CInt(source.TrackCounter.ScanFaxCounterList.Count) - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(cnt), Nothing))
                        Next
                        '総ページ数
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For cnt = 0 To CInt(source.TrackCounter.TotalSizeCounterList.Count) - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(cnt), Nothing))
                        Next
                    End With
                End If
                ' The V70 flag is mapped to the V322 enum through CCommon.GetEditFlag, not copied
                ' directly.
                .EditFlag = UnityToUnity.V70toV322.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 制限集項目変換
        ''' </summary>
        ''' <param name="source">V70制限セット</param>
        ''' <param name="dest">V322制限セット</param>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting,
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a Nothing argument passed through a variable is replaced by the
            ' newly created object in the caller as well.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'Total
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'Black
                With .BwPrint
                    ' The IsPrint values copied here and ColorSend.IsSend below are overwritten
                    ' afterwards from source.FunctionLimit, so only the limit fields survive from
                    ' these copies.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Color
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'Color送信
                .ColorSend.IsSend = source.ColorSend.IsSend
                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            With source.FunctionLimit
                ' "All" is tested before "BlackOnly", so any single "All" wins. For example,
                ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" enables both colour and
                ' black printing. String.Equals is case-sensitive, and a Nothing value never
                ' matches.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Colour sending is enabled only when fax send or scan is "All". A value such as
                ' "BlackOnly" disables it.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. dest is ByRef and is created when Nothing.
        ''' ConvertItem always passes a literal Nothing, so each call returns a new V322 counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter,
       ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Mirrors ConvertTypeCounter for paper-size counters, copying the size code and count into
        ''' a new or supplied V322 object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter,
       ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
