' Converts user-authentication track records from the V62 data objects into the V401 data objects.
' CreateCollection builds a new V401 list from every source entry. MoveCollection instead writes
' converted source entries onto existing V401 entries that are flagged as modified. Both go
' through ConvertItem, which builds the track setting with ConvertTrackSetting and rebuilds each
' counter list entry by entry with ConvertTypeCounter and ConvertSizeCounter. All methods are
' shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter


Namespace V62toV401.UserAuth
Public Class CTrack
#Region "変換処理"
#Region "CreateCollection　コレクションの生成"
    ''' <summary>
    ''' コレクションの生成
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換後コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As DataObjectV401.Device.UserAuth.CTrackInfoCollection
        ' Source order is kept, and every source entry adds exactly one destination entry; a
        ' Nothing source entry adds Nothing, because ConvertItem returns Nothing for it.
        Dim destList As New DataObjectV401.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next

        Return destList
    End Function
#End Region

#Region "MoveCollection 既存コレクションへのデータマージ"
    ''' <summary>
    ''' 既存コレクションへのデータマージ
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換後コレクション</param>
    ''' <param name="intStartIndex">開始インデックス番号</param>
    ''' <returns>処理件数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim index As Integer
        Dim count As Integer = 0
        Dim updateStack() As Integer = Nothing
        ' i is never assigned before use, so it starts at the Integer default of 0; it counts
        ' merged items and is also the function's result.
        Dim i As Integer

        ' Only entries from intStartIndex onward are candidates.
        If intStartIndex <= destList.Count - 1 Then

            ' Collects, in ascending order, the indexes of destination entries whose flag matches;
            ' ReDim Preserve grows updateStack by one slot per hit while keeping earlier indexes.
            For index = intStartIndex To destList.Count - 1
                '編集フラグを判定
                Select Case destList(index).EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve updateStack(count)
                        updateStack(count) = index
                        count = count + 1

                End Select
            Next

            '更新対象が存在する場合
            'データ変換してデータを設定する
            If count > 0 Then
                ' Qualifying source entries are paired with the collected slots in order. For
                ' example, with destList of 5 entries, intStartIndex 2 and entries 2 and 4
                ' modified, updateStack is {2, 4}. The first qualifying source entry then goes to
                ' destList(2), the second to destList(4), and a third ends the loop.
                For Each sourceItem As DataObjectV62.Device.UserAuth.CTrackInfo In sourceList

                    Select Case sourceItem.EditFlag
                        Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                            '変換元の編集フラグが
                            '"なし"、"設定なし"、"更新（上書き）"である場合

                            'マージ処理を行う
                            If i >= count Then Exit For
                            ' The i >= count check above stops the loop once every collected slot
                            ' is filled, so surplus source entries are ignored; ConvertItem
                            ' updates the existing destination object in place.
                            ConvertItem(sourceItem, destList(updateStack(i)))

                            i = i + 1
                    End Select
                Next
            End If

        End If

        ' Returns the number of merged entries, which is at most count. The result is 0 when
        ' intStartIndex is past the end of destList or when no destination entry is flagged.
        Return i
    End Function
#End Region

#Region "ConvertItem アイテムの変換"
    ''' <summary>
    ''' アイテムの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換済オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV401.Device.UserAuth.CTrackInfo) As DataObjectV401.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing

        ' When the caller supplies dest, as MoveCollection does, its fields are overwritten in
        ' place and the same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.UserAuth.CTrackInfo
        End If
        Dim i As Integer
        With dest
            ' Passing Nothing makes ConvertTrackSetting create a fresh setting object, so an
            ' existing dest.TrackSetting is replaced rather than merged into.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already holds.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV401.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each list is rebuilt as a new collection. An empty source list gives an
                    ' empty collection, because a loop from 0 To -1 runs no iterations.
                    .TotalCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than copied, since
            ' the two versions use separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting 連携設定の変換"
    ''' <summary>
    ''' 連携設定の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
        ' source and its nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
        ' FunctionLimit objects are dereferenced without checks, so callers must pass them
        ' non-null.
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' Values are written into the sub-objects that dest already holds; no new sub-objects
            ' are created here.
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

            'カラー一覧表
            '|---------------------------------------------------------------------------|
            '| 機能制限有効   | 一欄内容                 | カラー送信 | カラー印刷 |
            '| ●       ××   | All（全ての色を許可）    | ●          | ●        |
            '| ※       ●●   | BlackOnly（白黒だけ許可）| ×          | ●        |
            '| ×       ×●   |                          | ×          | ×        |
            '| ●       ×●   |                          | ●          | ×        |
            '|---------------------------------------------------------------------------|
            '| ●：共通   ××：どちらか×の場合    ●●：機能制限、印刷許可が●の場合    ×●：        |
            '|---------------------------------------------------------------------------|

            With source.FunctionLimit
                '印刷許可判定
                If _
                    ("All".Equals(.EnableCopy2)) OrElse _
                    ("All".Equals(.EnablePrintSend2)) OrElse _
                    ("All".Equals(.EnablePrint2)) Then

                    ' These assignments overwrite the IsPrint values copied above, so
                    ' FunctionLimit decides the final print permissions. "All" is tested first, so
                    ' it wins over "BlackOnly". For example, EnableCopy2 = "BlackOnly" with
                    ' EnablePrint2 = "All" allows both colour and black-and-white printing. Any
                    ' value other than "All" or "BlackOnly" in all three fields denies both.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf _
                    ("BlackOnly".Equals(.EnableCopy2)) OrElse _
                    ("BlackOnly".Equals(.EnablePrintSend2)) OrElse _
                    ("BlackOnly".Equals(.EnablePrint2)) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                'カラー送信判定
                If _
                    ("All".Equals(.EnableFaxSend2)) OrElse _
                    ("All".Equals(.EnableScan2)) Then

                    ' This overwrites the IsSend value copied above. Only "All" in the fax-send or
                    ' scan field permits colour sending, so "BlackOnly" in both fields gives
                    ' False.
                    dest.ColorSend.IsSend = True

                Else
                    dest.ColorSend.IsSend = False
                End If


            End With
        End With

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter 種別カウンタの変換"
    ''' <summary>
    '''　種別カウンタの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換済オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Both fields are copied directly. When dest is supplied, it is updated in place and
            ' also returned.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter サイズカウンタの変換"
    ''' <summary>
    ''' サイズカウンタの変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換済オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' Size code and count are copied unchanged. A supplied dest is reused, and a new
            ' object is created only when dest is Nothing.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#End Region
End Class
End Namespace
