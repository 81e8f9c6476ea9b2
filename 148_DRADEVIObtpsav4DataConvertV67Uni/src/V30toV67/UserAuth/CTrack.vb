' Converts V30 track records (settings, per-type and per-size counters, edit flag and
' counter-clear flag) into their V67 counterparts. CreateCollection builds a new V67 list by
' converting every source item, while MoveCollection writes converted source items into existing
' V67 entries that are marked as modified or appended. Both go through ConvertItem, which hands
' the settings to ConvertTrackSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. The class holds no state and all its methods are Shared.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Namespace V30toV67.UserAuth
    ''' <Summary>
    ''' SVF内部で利用するオブジェクトと通信で利用するPSCオブジェクトの相互変換を行う
    ''' </Summary>
    Public Class CTrack

#Region "フィールド"
#End Region

#Region "コンストラクタ"
#End Region

#Region "プロパティ"
#End Region

#Region "パブリックメソッド"


        ''' <Summary>
        ''' トラックID、設定データのリストを複製する
        ''' </Summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' Each source item becomes a newly created V67 entry because Nothing is passed as the
            ' destination, and source order is kept. A Nothing source item adds a Nothing entry,
            ' since ConvertItem returns Nothing for it.
            Dim dest As New CTrackInfoCollection
            Dim sourceItem As DataObjectV30.Device.UserAuth.CTrackInfo
            For Each sourceItem In sourceList
                dest.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return dest
        End Function
        ''' <Summary>
        ''' 取得したトラックID、設定データのリストより、対象となるデータを取り出し、保持しているリストの編集状態に応じて反映する
        ''' </Summary>
        ''' <param name="intStartIndex">転送元の取得開始位置</param>
        ''' <returns>転送件数</returns>
        Public Shared Function MoveCollection(sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' targets collects the destination indexes to overwrite, target_count is how many were
            ' collected, and count is how many have been filled so far, which is also the return
            ' value.
            Dim i, target_count As Integer
            Dim targets() As Integer = Nothing
            target_count = 0
            Dim count As Integer = 0
            With destList
                ' Nothing is applied unless intStartIndex is at or below the last index; for example,
                ' with 5 entries a start index of 5 or more returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                                'targets配列にi番目のデータのpsa版のインデックス番号の値を入れる
                                '更新・追加フラグが立っている
                            Case Else
                                'それ以外は更新対象ではない
                                Continue For
                        End Select

                        ' The array grows by one slot per match. For example, with 5 destination
                        ' entries, a start index of 1 and flags Modified, Registered, Appended,
                        ' Registered at indexes 1 to 4, targets becomes {1, 3} and target_count
                        ' becomes 2.
                        ReDim Preserve targets(target_count)
                        targets(target_count) = i
                        target_count += 1
                    Next
                    If target_count > 0 Then
                        '多次元配列をxmlデシリアライズした時の並び順に合わせて回す
                        For Each psaItem As DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items flagged Original, Delete or NoCheck are matched to the
                            ' collected destination entries by position. The first such item goes
                            ' to targets(0), the next to targets(1), and so on.
                            Select Case psaItem.EditFlag
                                ' Only source items flagged Registered or Deleted take part in the
                                ' pairing. Items with any other flag are skipped without using up
                                ' a target slot.
                                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                                    'SVFprivateのデータをIDをキーにして更新
                                    If count >= target_count Then Exit For
                                    ' The destination entry is a reference object, so ConvertItem
                                    ' overwrites it in place and the returned value is not needed.
                                    ' Its TrackSetting and any counters the source carries are
                                    ' replaced, and its EditFlag becomes the translated source
                                    ' flag.
                                    ConvertItem(psaItem, .Item(targets(count)))
                                    count = count + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' This can be smaller than target_count when the source has fewer Registered or
            ' Deleted items than there are marked destination entries. In that case the remaining
            ' marked entries are left untouched.
            Return count
        End Function

#End Region

#Region "プロテクトメソッド"


        ''' <summary>
        ''' 相互方向のデータ変換ロジック
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo


            ' A Nothing source yields Nothing, whether or not a destination was supplied.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New CTrackInfo

            Dim count As Integer
            With dest
                ' Settings are always rebuilt into a new object rather than merged into the
                ' existing one. This requires source.TrackSetting to be non-Nothing, because
                ' ConvertTrackSetting reads it without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, an existing destination keeps its previous TrackCounter,
                ' while a newly created one has whatever the constructor gave it.
                If source.TrackCounter IsNot Nothing Then

                    .TrackCounter = New CTrackCounter
                    With .TrackCounter

                        'トラックID
                        .TrackID = source.TrackCounter.TrackID
                        'トラックタイプ
                        .TrackType = source.TrackCounter.TrackType

                        'トータルカウンタ配列
                        count = 0
                        ' Each counter list is recreated, so old counters are dropped and the
                        ' source entries are copied in index order. Each source list must be
                        ' non-Nothing for its Count to be read.
                        .TotalCounterList = New CTypeCounterCollection
                        For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(count), Nothing))
                        Next
                        'コピーカウンタ配列
                        .CopyCounterList = New CTypeCounterCollection
                        For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(count), Nothing))
                        Next
                        'プリントカウンタ配列
                        .PrintCounterList = New CTypeCounterCollection
                        For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(count), Nothing))
                        Next
                        'スキャン／ファクスカウンタ配列
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(count), Nothing))
                        Next
                        'トータルサイズカウンタ配列
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(count), Nothing))
                        Next

                    End With

                End If


                ' The V30 edit flag is translated through the shared helper rather than assigned
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is carried across unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function
        ''' <summary>
        ''' 相互方向のデータ変換ロジック
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' dest is passed ByRef, so when a caller passes a Nothing variable, that variable
            ' receives the new object. The With blocks below write into the sub-objects dest
            ' already holds instead of replacing them.
            If dest Is Nothing Then dest = New CTrackSetting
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
                '※機能種別ごとの色制限(v30→v67)
                With .FunctionLimit
                    'コピー・プリント/送信
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Copy, print-send and print limits are derived from both V30 print flags.
                        ' Both on, or colour only, gives "All"; black-and-white only gives
                        ' "BlackOnly"; neither gives "Off". For example, ColorPrint.IsPrint =
                        ' False and BwPrint.IsPrint = True yields "BlackOnly" for all three.
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'FAX送信/スキャン
                    If source.ColorSend.IsSend Then
                        ' FAX send and scan follow only ColorSend.IsSend and are never set to
                        ' "Off". If colour send is off, they fall back to "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With
                '※コピー機能制限カスタムパターン(v30→v67)
                '※スキャン機能制限カスタムパターン(v30→v67)
                With .CopyCustomPattern
                    ' V30 has no source value for these custom patterns, so both are always
                    ' switched off.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 相互方向のデータ変換ロジック
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' An existing destination passed in is overwritten field by field and returned. A
            ' Nothing one is replaced by a new object that the caller's variable also receives.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 相互方向のデータ変換ロジック
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Works like ConvertTypeCounter but copies the paper size code instead of the counter
            ' type, and it also needs a non-Nothing source.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
