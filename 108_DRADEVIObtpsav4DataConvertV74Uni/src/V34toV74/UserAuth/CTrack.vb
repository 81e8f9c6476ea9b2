' Converts user-auth track records from the V34 object model (alias S) into the V74 model (alias
' D). CreateCollection builds a new destination list from every source item, while MoveCollection
' writes marked source items into existing destination entries from a start index onward. Both
' pass each item to ConvertItem. ConvertItem fills the track settings through ConvertTrackSetting
' and, when a counter is present, the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. All members are shared functions and keep no state between calls.
Imports D = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports S = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports CC = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V34toV74.Common
Imports EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
Imports kmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag

Namespace V34toV74.UserAuth
Public Class CTrack

    ''' <summary>
    ''' コレクション生成
    ''' </summary>
    ''' <param name="sourceList">コレクション</param>
    Public Shared Function CreateCollection(sourceList As S.CTrackInfoCollection) As D.CTrackInfoCollection
        ' A new collection is returned even for an empty sourceList, so the result never holds
        ' objects owned by the source.
        Dim ret As New D.CTrackInfoCollection

        For Each objSourceItem As S.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem allocate each item. A Nothing entry in sourceList
            ' is added as Nothing, because ConvertItem returns Nothing for it.
            ret.Add(ConvertItem(objSourceItem, Nothing))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' コレクションのコンティニュー処理
    ''' </summary>
    ''' <param name="sourceList">移送元コレクション</param>
    ''' <param name="destList">移送先コレクション</param>
    ''' <param name="intStartIndex">移送先の開始位置</param>
    ''' <returns>移送終了位置</returns>
    Public Shared Function MoveCollection(sourceList As S.CTrackInfoCollection,
                                          ByRef destList As D.CTrackInfoCollection, intStartIndex As Integer) As Integer

        ' arr stays Nothing until a matching destination slot is found, and it is read only after
        ' idxArr > 0 has been checked.
        Dim arr As Integer() = Nothing

        '他機種データのインデックス
        Dim idx As Integer = 0

        '変換元コレクションのインデックス
        Dim idxArr As Integer = 0

        ' Nothing is moved and 0 is returned unless intStartIndex is within destList, so a
        ' start beyond the final entry is skipped.
        If intStartIndex <= destList.Count - 1 Then
            ' The first pass records the positions of destination entries flagged Registered or
            ' Appended. Entries with any other flag are never overwritten.
            For c1 As Integer = intStartIndex To destList.Count - 1
                Dim destData As D.CTrackInfo
                destData = destList(c1)

                Select Case destData.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        ' ReDim Preserve grows arr by one element per match and keeps earlier
                        ' values, so arr ends with exactly idxArr indices in ascending order.
                        ReDim Preserve arr(idxArr)
                        arr(idxArr) = c1
                        idxArr += 1
                End Select
            Next

            If idxArr > 0 Then
                ' A source item with any flag other than the three listed is skipped and does not
                ' use up a slot.
                For Each sourceData As S.CTrackInfo In sourceList
                    Select Case sourceData.EditFlag
                        Case kmEditFlag.Registered, kmEditFlag.Appended, kmEditFlag.Deleted
                            ' Source items flagged Dirty, New or Delete are written in order into
                            ' the collected slots, and the existing destination objects are filled
                            ' in place. For example, with start 2 and dest flags Dirty, Unchanged,
                            ' New at 2 to 4, arr is {2, 4} and two marked source items go to
                            ' destList(2) and destList(4). Qualifying items beyond the last slot
                            ' are not converted.
                            If idx >= idxArr Then Exit For
                            ' The return value is ignored because ConvertItem writes into the
                            ' destination object it is given, so the entry already held in
                            ' destList is updated in place.
                            ConvertItem(sourceData, destList(arr(idx)))
                            idx += 1
                    End Select
                Next
            End If
        End If

        ' The result counts converted source items rather than naming a destination index. It is 0
        ' when the start is out of range or no slot qualifies.
        Return idx
    End Function

    ''' <summary>
    ''' アイテムコピー
    ''' </summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks>照会、保存アイテム対応</remarks>
    Public Shared Function ConvertItem(source As S.CTrackInfo, dest As D.CTrackInfo) _
                                            As D.CTrackInfo

        ' A Nothing source yields Nothing, and dest is left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is supplied, its fields are overwritten and the same object is returned.
        If dest Is Nothing Then
            dest = New D.CTrackInfo()
        End If

        With dest
            ' Nothing is passed, so TrackSetting is always replaced by a fresh object instead of
            ' updating the one dest held. source.TrackSetting must be non-Nothing, since
            ' ConvertTrackSetting reads its members without a check.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter keeps whatever it already held. A
            ' reused dest therefore keeps its old counters.
            If source.TrackCounter IsNot Nothing Then
                ' A fresh counter object is built on each call, so every list below is rebuilt
                ' from scratch rather than merged.
                .TrackCounter = New D.Parameter.CTrackCounter()

                With .TrackCounter

                    'カウンタ関連

                    .TrackID = source.TrackCounter.TrackID

                    .TrackType = source.TrackCounter.TrackType

                    Dim intLoop As Integer = 0

                    '総計
                    .TotalCounterList = New D.Parameter.CTypeCounterCollection()

                    ' Each list is copied in source order, and an empty source list gives an empty
                    ' destination list. Each source list must be non-Nothing because Count is read
                    ' directly.
                    For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                    Next

                    'コピー部門別ユーザーカウンタ
                    .CopyCounterList = New D.Parameter.CTypeCounterCollection()

                    For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                    Next

                    'プリント部門別ユーザーカウンタ
                    .PrintCounterList = New D.Parameter.CTypeCounterCollection()

                    For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                    Next

                    'スキャン部門別ユーザーカウンタ
                    .ScanFaxCounterList = New D.Parameter.CTypeCounterCollection()

                    For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next

                    '総計（用紙サイズ別）
                    .TotalSizeCounterList = New D.Parameter.CSizeCounterCollection()

                    For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' Paper-size totals go through ConvertSizeCounter, which copies SizeCode
                        ' in place of CounterType.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next

                End With
            End If

            '保存用データ作成
            .EditFlag = CC.CCommon.GetEditFlag(source.EditFlag)

            'カウンタクリア実行フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' アイテムコピー
    ''' </summary>
    ''' <param name="source">変換元アイテム</param>
    ''' <returns>変換先アイテム</returns>
    ''' <remarks>照会、保存アイテム対応</remarks>
    Public Shared Function ConvertTrackSetting(source As S.Parameter.CTrackSetting,
                                             ByRef dest As D.Parameter.CTrackSetting) _
                                            As D.Parameter.CTrackSetting

        ' dest is ByRef, so a caller passing a Nothing variable receives the new object in that
        ' variable as well as in the return value.
        If dest Is Nothing Then
            dest = New D.Parameter.CTrackSetting()
        End If

        With dest
            ' Identity, name and password fields are copied unchanged. The nested objects written
            ' below are not allocated here, so they must already exist on dest, and their
            ' counterparts on source must be non-Nothing.
            .TrackID = source.TrackID                       'TRACK ID 
            .TrackType = source.TrackType                   'TRACK種別
            .TrackName = source.TrackName                   'TRACK名称
            .TrackInfo = source.TrackInfo                   'TRACK名称(Kana)
            .EnableTrackPassword = source.EnableTrackPassword 'TRACKパスワードの有効無効
            .TrackPassword = source.TrackPassword           'TRACKパスワード

            '総印刷量制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '黒印刷可否//追加TN(cst)
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn   '// 1165
                .IsPrint = source.BwPrint.IsPrint       '// 1166
                .Limit = source.BwPrint.Limit           '// 1167
            End With

            '//追加TN(cst)
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' Only IsSend is carried over from ColorSend.
            .ColorSend.IsSend = source.ColorSend.IsSend

            '// TW2(V34)to3(V44)ボックス作成可否
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能制限
            With .FunctionLimit
                ' The copy, print-send and print limits come from the two print flags. Colour
                ' allowed gives "All" whatever the black flag is, black only gives "BlackOnly",
                ' and neither gives "Off". For example, ColorPrint.IsPrint False with
                ' BwPrint.IsPrint True sets all three to "BlackOnly".
                If source.ColorPrint.IsPrint AndAlso
                                    source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso
                                    source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso
                                    Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax-send and scan depend only on ColorSend.IsSend and never become "Off" here;
                ' False gives "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With

            '2.2.5 コピー可制御設定
            .CopyCustomPattern.IsEnable = False
            '2.2.6.2.22.3 スキャン制御パターン設定
            .ScanCustomPattern.IsEnable = False

        End With

        ' Copy and scan custom patterns are disabled on every call, whatever the source holds, and
        ' the object returned is the same one left in dest.
        Return dest
    End Function

    ''' <summary>
    ''' カウンタ関連
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(source As S.Parameter.CTypeCounter,
                                             ByRef dest As D.Parameter.CTypeCounter) _
                                            As D.Parameter.CTypeCounter

        ' A supplied dest has CounterType and Count overwritten. source must be non-Nothing, as
        ' its members are read without a check.
        If dest Is Nothing Then
            dest = New D.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' カウンタ関連
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(source As S.Parameter.CSizeCounter,
                                             ByRef dest As D.Parameter.CSizeCounter) _
                                            As D.Parameter.CSizeCounter

        ' This works the same way as ConvertTypeCounter, with a supplied dest updated in place and
        ' a Nothing one replaced by a new object.
        If dest Is Nothing Then
            dest = New D.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
