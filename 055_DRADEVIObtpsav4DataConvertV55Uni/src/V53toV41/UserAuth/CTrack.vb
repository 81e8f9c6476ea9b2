' Converts user-auth track (counter) data from the V53 data objects into the V41 ones.
' CreateCollection builds a new V41 collection item by item. MoveCollection writes V53 items into
' existing V41 items whose edit flag marks them as appended or modified. Both go through
' ConvertItem, which rebuilds the settings with ConvertTrackSetting and each counter list with
' ConvertTypeCounter or ConvertSizeCounter. Each Convert method fills the destination it is given,
' or creates one when that is Nothing, and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Namespace V53toV41.UserAuth
''' <summary>
''' 集計用カウンタ（トラック）のデータ構造をコレクション形式で保持する
''' </summary>
''' <remarks>
''' </remarks>
''' <history>
'''     2008/10/3			新規作成
''' </history>
''' <remarks>
''' </remarks>
Public Class CTrack
    ''' <summary>
    ''' 引数で渡されたコレクションをコピーして返す
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/3			新規作成
    ''' </history>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
        ' Source order is kept, and each item becomes a new V41 object because ConvertItem
        ' receives Nothing as dest; a Nothing item in sourceList adds Nothing.
        Dim returnList As New DataObjectV41.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            returnList.Add(CTrack.ConvertItem(sourceItem, Nothing))
        Next
        Return returnList
    End Function
    ''' <summary>
    ''' リストの内容にデータを上書きするメソッド
    ''' </summary>
    ''' <param name="sourceList">UserAuth.CTrackInfoCollection　上書き対象データをもつリスト</param>
    ''' <param name="destList">ByRef UserAuth.CTrackInfoCollection 上書き対象リスト</param>
    ''' <param name="intStartIndex">Integer　始点となるindex</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/3			新規作成
    ''' </history>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intItemCount As Integer = 0
        ' aryIndex starts as Nothing and grows one element at a time with ReDim Preserve, so it
        ' ends up holding exactly intItemCount dest indexes, in ascending order.
        Dim aryIndex() As Integer = Nothing

        Dim intReturnValue As Integer = 0

        Dim intTargetCount As Integer = 0       'コピー対象データの件数保持変数

        '始点となるindexがコレクションの範囲内であれば
        If intStartIndex <= destList.Count - 1 Then
            '配列にこれから設定を反映させる項目のdestListが持つindexを代入する
            '配列の要素数をコピー対象のデータ数だけ確保する
            For i = intStartIndex To destList.Count - 1
                ' Dest items with any other flag are not used as targets and keep their contents.
                Select Case destList.Item(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified    'destListのイベントフラグが更新を表すなら
                        ReDim Preserve aryIndex(intItemCount)   '対象件数だけ確保する
                        aryIndex(intItemCount) = i              '配列にdestListのindexを代入する
                        intItemCount += 1                       '処理件数保持変数をインクリメント
                End Select
            Next
            'コピーすべきデータが有る場合のみ処理
            If intItemCount > 0 Then
                'sourceListの件数繰り返す
                For Each sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                    '変更なし、追加か更新のデータのみコピー（データ同期させるため）
                    Select Case sourceItem.EditFlag
                        ' The V53 enum is written out in full here because the imported EEditFlag
                        ' is the V41 one. Source items with any other flag are skipped and do not
                        ' use up a slot.
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended  'データに変更なしor更新or追加のもの
                            ' The k-th qualifying source item overwrites the k-th collected slot.
                            ' For example, with dest flags [Add, Delete, Update] from the start,
                            ' aryIndex is {start, start+2} and the first two NORMAL/Update/Add
                            ' source items go there. Qualifying source items beyond intItemCount,
                            ' the size of aryIndex, are left out.
                            If intTargetCount >= intItemCount Then Exit For
                            ' Because the existing dest item is passed in, ConvertItem overwrites
                            ' that object in place, including its EditFlag, which takes the source
                            ' flag. The reference held in destList does not change.
                            ConvertItem(sourceItem, destList.Item(aryIndex(intTargetCount)))
                            intTargetCount += 1
                    End Select
                Next
            End If
        End If
        ' This is the number of dest items overwritten. It is 0 when intStartIndex is past the last
        ' index, or when no Add/Update slot exists.
        Return intTargetCount
    End Function
    ''' <summary>
    ''' CTrackInfoの中身をコピーする
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/5			新規作成
    '''     2008/11/25			bug #1392対応　集計対象部数の1回分　制限、通常、拡張枚数が複数の場合の処理を修正
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
        Dim i As Integer

        ' A Nothing source returns Nothing and leaves dest untouched.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.CTrackInfo
        With dest
            ' TrackSetting is always replaced with a newly built object, never written into the
            ' one dest already holds.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest's current TrackCounter is kept. A dest reused
            ' by MoveCollection therefore keeps its old counts.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object is made here, so the four type lists and the size list are
                ' rebuilt from the source, not merged with old entries.
                .TrackCounter = New DataObjectV41.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    'total
                    .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        ' The "= Nothing" initializer matters. A VB local declared inside a loop
                        ' without an initializer keeps its value between passes, so the ByRef dest
                        ' would still point at the previous counter, which would be overwritten
                        ' and added again. With the initializer, each pass gets its own
                        ' CTypeCounter.
                        Dim destItem As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), destItem))
                    Next
                    'copy
                    .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        Dim destItem As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), destItem))
                    Next
                    'print
                    .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        Dim destItem As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), destItem))
                    Next
                    'scanfax
                    .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        Dim destItem As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = Nothing
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), destItem))
                    Next
                    'size
                    .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        Dim destItem As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = Nothing
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), destItem))
                    Next
                End With
            End If
            ' The edit flag is mapped from the V53 enum through the Common helper rather than
            ' copied directly, while the counter-clear flag is copied as is.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        ' When a dest was passed in, this returns that same object, now filled.
        Return dest
    End Function

    ''' <summary>
    ''' CTrackSettingの中身をコピーする
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/5			新規作成
    ''' </history>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                              ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
        ' The nested groups (TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit) are
        ' written into the objects dest already holds; they are not replaced.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This IsPrint value, the one copied for ColorPrint and the copied
                ' ColorSend.IsSend are all overwritten further down by the FunctionLimit rules,
                ' which set them on every branch.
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
            With source.FunctionLimit
                ' Calling Equals on the literal lets a Nothing property compare as False instead
                ' of throwing. "All" is checked across all three fields before "BlackOnly", so
                ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" turns on both colour and
                ' black-and-white printing.
                If "All".Equals(.EnableCopy2) _
                OrElse "All".Equals(.EnablePrintSend2) _
                OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) _
                OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    ' Reached only when no field is "All" and at least one is "BlackOnly". For
                    ' example, EnableCopy2 = "BlackOnly" with the other two holding other values
                    ' gives colour off and black-and-white on.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any other combination of values, including all Nothing, turns off both kinds
                    ' of printing.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Colour sending needs "All" on either fax send or scan. "BlackOnly" has no case
                ' of its own here and falls through to False.
                If "All".Equals(.EnableFaxSend2) OrElse _
                "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' TypeCounterの中身をコピーする
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/5			新規作成
    ''' </history>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        ' dest is ByRef, so a counter created here is also stored in the caller's variable. This
        ' is why ConvertItem resets its loop variable to Nothing on each pass.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' SizeCounterの中身をコピーする
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    '''     2008/10/5			新規作成
    ''' </history>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter. Only SizeCode and Count are carried
        ' over, into a new object when dest is Nothing.
        If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
