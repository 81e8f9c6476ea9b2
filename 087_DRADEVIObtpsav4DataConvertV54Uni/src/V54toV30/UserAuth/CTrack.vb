' Copies user-authentication track data from V54 objects into V30 objects. CreateCollection builds
' a fresh V30 list by running ConvertItem on each source entry. MoveCollection instead reuses V30
' entries already flagged Modified or Deleted and overwrites them in place. ConvertItem fills one
' V30 track from its V54 source using the shared helpers ConvertTrackSetting, ConvertTypeCounter
' and ConvertSizeCounter, each of which creates its target when given Nothing. No state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace V54toV30.UserAuth
''' <summary>
''' Converts account-tracking data from the V54 objects to the V30 objects. It can build new lists
''' or overwrite changed entries in an existing list.
''' </summary>
Public Class CTrack

    ''' <summary>
    '''トラックコレクションの生成
    ''' </summary>
    ''' <param name="sourceList">元トラックコレクション</param>
    ''' <returns>先トラックコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' A new V30 list is made on each call, so the result shares no entries with any earlier
        ' list.
        Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        For Each item As CTrackInfo In sourceList

            ' Passing Nothing makes ConvertItem allocate a new V30 track, giving one output entry
            ' per input entry in source order. A Nothing source item becomes a Nothing entry,
            ' because ConvertItem returns Nothing for it.
            destList.Add(ConvertItem(item, Nothing))

        Next

        Return destList

    End Function

    ''' <summary>
    '''トラックコレクションの移送
    ''' </summary>
    ''' <param name="sourceList">元トラックコレクション</param>
    ''' <param name="destList">先トラックコレクション</param>
    ''' <param name="intStartIndex">移送開始インデックス</param>
    ''' <returns>移送数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection _
                                 , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection _
                                 , ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        ' Number of destination indexes collected, which is also the next free slot in intArr.
        Dim intCount As Integer = 0
        ' Destination indexes chosen for overwrite; the array is grown one slot per match.
        Dim intArr() As Integer = Nothing
        ' Overwrites done so far; it is both the read position in intArr and the return value.
        Dim intLoop As Integer = 0

        '-- "Modified"のインデックス抽出ロジック
        If intStartIndex <= destList.Count - 1 Then
            ' Scans from intStartIndex to the end of destList. A start past the last index skips
            ' all work and returns 0, for example Count = 3 with a start of 3.
            For i = intStartIndex To destList.Count - 1 Step + 1
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified _
                    , DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                        '-- メモリ拡張
                        ReDim Preserve intArr(intCount)
                        ' The slot just added by ReDim Preserve takes the index while earlier
                        ' entries are kept, so intArr lists matching indexes in ascending order.
                        intArr(intCount) = i
                        intCount = intCount + 1
                    Case Else
                        '-- 処理なし
                End Select
            Next
            '-- 移送対象が見つかった場合
            If intCount > 0 Then
                ' Source entries flagged Appended, Modified or Deleted fill the collected slots in
                ' order, and other flags are skipped without using a slot. Example: with slots {2,
                ' 5} and source flags Registered, Appended, Deleted, Modified, the Appended entry
                ' goes into index 2 and the Deleted entry into index 5. The Modified entry then
                ' finds no free slot and the loop stops, returning 2.
                For Each item As CTrackInfo In sourceList
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended _
                        , DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified _
                        , DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '-- 既存項目を上書き
                            If intLoop >= intCount Then Exit For
                            ' The existing destination object is filled in place, so the returned
                            ' reference is not needed and the entry keeps its position in
                            ' destList.
                            ConvertItem(item, destList.Item(intArr(intLoop)))
                            intLoop += 1
                        Case Else
                            '-- 処理なし
                    End Select
                Next
            End If
        End If

        ' The result is the count of overwritten entries and is never more than the number of
        ' Modified or Deleted slots found.
        Return intLoop

    End Function

    ''' <summary>
    '''トラック情報設定
    ''' </summary>
    ''' <param name="source">元トラック情報</param>
    ''' <param name="dest">先トラック情報</param>
    ''' <returns>先トラック情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

        '-- 引数チェック
        If source Is Nothing Then
            ' A Nothing source yields Nothing and leaves any supplied dest untouched.
            Return Nothing
        End If

        '-- 新規作成
        If dest Is Nothing Then
            ' When dest is supplied, its existing object is updated instead of a new one being
            ' made; this is how MoveCollection rewrites list entries.
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        End If

        '-- デフォルト設定
        With dest
            '-- トラック設定
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            '-- トラックカウンタ
            If Not source.TrackCounter Is Nothing Then
                ' This block runs only for a non-null source counter; otherwise TrackCounter is
                ' not assigned, so a reused dest keeps its previous counter. When it does run, a
                ' fresh counter replaces the old one, so no old counts survive.
                .TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '-- トータルカウンタ
                    Dim i As Integer = 0
                    ' Each counter list is rebuilt from scratch and filled index by index. The
                    ' source lists must be non-null, and an empty source list gives an empty list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    '-- コピーカウンタ
                    .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    '-- プリントカウンタ
                    .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    '-- スキャナ／Faxカウンタ
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    '-- 貯蓄サイズカウンタ
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count, where the type counters above copy CounterType and Count.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            '-- 編集フラグ
            .EditFlag = V54toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            '-- カウンタクリア実行フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

#Region " 汎用 "

    ''' <summary>
    '''トラック設定
    ''' </summary>
    ''' <param name="source">元トラック設定</param>
    ''' <param name="dest">先トラック設定</param>
    ''' <returns>先トラック設定</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        '-- 新規作成
        If dest Is Nothing Then
            ' dest is ByRef, so a caller passing a Nothing variable receives the new object
            ' through it as well as through the return value.
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        End If

        '-- デフォルト設定
        With dest
            ' source and its TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
            ' FunctionLimit are read without checks, and the matching members of dest are written
            ' the same way, so all must be non-null.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            '-- トータルプリント数制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            '-- 白黒プリント許可
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here for BwPrint and ColorPrint, and IsSend for
                ' ColorSend, are all replaced further down by the function-limit rules.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            '-- カラープリント許可
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            '-- カラー送信許可
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '-- ボックス設定数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' stand.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '-- 機能制限
            With source.FunctionLimit

                '-- 白黒プリント/カラープリント許可(ColorPrint.IsPrint/BwPrint.IsPrint)
                If "All".Equals(.EnableCopy2) _
                OrElse "All".Equals(.EnablePrintSend2) _
                OrElse "All".Equals(.EnablePrint2) Then

                    ' The "All" test runs first, so one field at "All" allows both colour and
                    ' black-and-white even if another is "BlackOnly". For example, EnableCopy2
                    ' "BlackOnly" with EnablePrint2 "All" gives both True. The comparison is
                    ' ordinal and case-sensitive, and a Nothing field simply compares unequal.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(.EnableCopy2) _
                        OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                        OrElse "BlackOnly".Equals(.EnablePrint2) Then

                    ' Reached when none of the three fields is "All" but at least one is
                    ' "BlackOnly": black-and-white printing is allowed, colour is not.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else

                    ' Any other value, including Nothing or a different letter case, turns off
                    ' both print permissions.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                '-- カラー送信許可(ColorSend.IsSend)
                If "All".Equals(.EnableFaxSend2) OrElse _
                   "All".Equals(.EnableScan2) Then

                    ' Colour sending depends only on the fax-send and scan fields, and "BlackOnly"
                    ' in either counts as not allowed.
                    dest.ColorSend.IsSend = True

                Else
                    '-- デフォルト
                    dest.ColorSend.IsSend = False

                End If

            End With
        End With

        Return dest

    End Function

    ''' <summary>
    '''タイプ別カウンタ設定
    ''' </summary>
    ''' <param name="source">元タイプ別カウンタ</param>
    ''' <param name="dest">先タイプ別カウンタ</param>
    ''' <returns>先タイプ別カウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        '-- 新規作成
        If dest Is Nothing Then
            ' A target is created only when none is passed; an existing one is overwritten field
            ' by field, and the ByRef parameter hands a new object back to the caller's variable.
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        End If

        '-- デフォルト設定
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    '''サイズ別カウンタ設定
    ''' </summary>
    ''' <param name="source">元サイズ別カウンタ</param>
    ''' <param name="dest">先サイズ別カウンタ</param>
    ''' <returns>先サイズ別カウンタ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        '-- 新規作成
        If dest Is Nothing Then
            ' Same pattern as the type counter: create only when missing, then copy SizeCode and
            ' Count.
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        End If

        '-- デフォルト設定
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region
End Class
End Namespace
