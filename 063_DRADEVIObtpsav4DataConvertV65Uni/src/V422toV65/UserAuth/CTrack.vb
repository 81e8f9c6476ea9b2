' Converts user-authentication track records from the V422 data-object model into the V65 model.
' CreateCollection builds a new V65 collection with one converted item per source item.
' MoveCollection instead writes source items into selected existing slots of a V65 collection,
' starting at a given index, and reports how many slots it filled. Both paths go through
' ConvertItem, which rebuilds the track setting through ConvertTrackSetting and the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and is
' read only in ConvertTrackSetting, where it decides the function-limit values.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V422toV65.Common

Namespace V422toV65.UserAuth
    ''' <summary>
    ''' Every member is Shared and the class keeps no fields, so each conversion depends only on its
    ''' arguments and no call order is required.
    ''' </summary>
    Public Class CTrack

#Region " Method "
        ''' <summary>インスタンスの作成を行います。</summary>
        ''' <param name="sourceList">移行元TrackInfoコレクション</param>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByVal IsMonochrome As Boolean _
        ) As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' The result is always a new collection; nothing from an earlier conversion is reused.
            Dim dest As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' Items keep their source order, so the result has exactly as many entries as
            ' sourceList, including any Nothing entries.
            For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V65 item;
                ' a Nothing source item is added to the collection as Nothing.
                dest.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            ' The caller owns the returned collection.
            Return dest
        End Function

        ''' <summary>
        ''' DataObject→DataObject(メモリ空間あり)へデータをコピーするメソッド
        ''' </summary>
        ''' <param name="sourceList">移行元TrackInfoリスト</param>
        ''' <param name="destList">移行先TrackInfoリスト</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns>移行TrackInfoリストのコピー数(成功した数)</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean _
        ) As Integer
            ' Holds the destination indices that may receive data, in ascending order; it stays
            ' Nothing until the first match.
            Dim indexList As Integer() = Nothing
            ' Number of usable entries in indexList, which is also the most items this call can
            ' copy.
            Dim indexListCount As Integer = 0
            ' Counts the source items actually copied, and is both the next slot to use and the
            ' return value.
            Dim inputCount As Integer = 0

            '移行先TrackInfoコレクションのEditFlagがNoneまたはNotSpecified（データが入っていない）アイテムの取得
            With destList
                ' Free slots are destination items from intStartIndex onward whose EditFlag is
                ' None or NotSpecified. When intStartIndex is beyond the last index, no slot is
                ' searched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    'コピー先のインデックスのリストの作成
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only a destination item whose flag matches a listed Case falls through
                        ' to be recorded; every other item is skipped by Continue For and keeps
                        ' its current data.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element for each matching index, so its upper
                        ' bound always equals indexListCount after the increment.
                        ReDim Preserve indexList(indexListCount)
                        indexList(indexListCount) = i
                        indexListCount += 1
                    Next

                    'コピー元から該当するindex部分を抽出してコピー
                    If indexListCount > 0 Then
                        ' Pairs qualifying source items with the collected slots in order. For
                        ' example, with slots 3 and 5 and source flags Appended, another flag,
                        ' Modified and Deleted, the Appended item goes to slot 3 and the Modified
                        ' item goes to slot 5. The Deleted item is left out because the slots are
                        ' used up, and 2 is returned.
                        For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                            ' Stops as soon as every collected slot is filled, so any further
                            ' source items are ignored.
                            If inputCount >= indexListCount Then Exit For
                            ' Source items with any flag other than Appended, Modified or Deleted
                            ' are skipped and use up no slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The return value is discarded; the conversion takes effect
                                    ' by writing into the existing item taken from the destination
                                    ' collection at the paired index.
                                    ConvertItem(sourceItem, .Item(indexList(inputCount)), IsMonochrome)
                                    inputCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns 0 when the start index is out of range, when no slot matched, or when no
            ' source item qualified.
            Return inputCount
        End Function

        ''' <summary>
        ''' DataObject→DataObject(メモリ空間あり)へデータをコピーするメソッド
        ''' </summary>
        ''' <param name="source">移行元TrackInfo</param>
        ''' <param name="dest">移行先TrackInfo</param>
        ''' <returns>移行先TrackInfo</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
            ByVal IsMonochrome As Boolean _
        ) As DataObjectV65.Device.UserAuth.CTrackInfo
            'コピー元がない場合、nothingを返す
            If source Is Nothing Then Return Nothing
            'コピー先がない場合、newする
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.CTrackInfo

            '不要オブジェクト宣言
            Dim i As Integer

            '個別コピー

            With dest
                ' TrackSetting is always rebuilt from a new object rather than written into the
                ' destination's existing one, so a Nothing source.TrackSetting raises a
                ' NullReferenceException inside ConvertTrackSetting.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter block, the destination keeps whatever
                ' TrackCounter it already had.
                If Not source.TrackCounter Is Nothing Then
                    ' Replacing the whole counter object throws away any counters the destination
                    ' held before, so the lists below start empty.
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounterListはReadOnly（移行先も空なら初期値として作成する）
                        i = 0
                        ' Each counter list is rebuilt element by element in source order; a
                        ' Nothing source list raises a NullReferenceException at the Count read.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounterListはReadOnly（移行先も空なら初期値として作成する）
                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same rebuild as the total counters, applied to the copy counters.
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounterListはReadOnly（移行先も空なら初期値として作成する）
                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same rebuild, applied to the print counters.
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounterListはReadOnly（移行先も空なら初期値として作成する）
                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Same rebuild, applied to the scan/fax counters.
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'Bug23902(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.18] Start
                        'TotalSizeCounterListはReadOnly（移行先も空なら初期値として作成する）
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use ConvertSizeCounter, which copies the size code instead
                        ' of the counter type.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                        'Bug23902(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.18] End
                    End With
                End If

                ' The V422 flag is mapped to the V65 enumeration through the shared Common helper
                ' and is not assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' This is the same object the caller passed in, or a new one when the caller passed
            ' Nothing.
            Return dest
        End Function

        ''' <summary>
        ''' DataObject→DataObject(メモリ空間あり)へデータをコピーするメソッド
        ''' </summary>
        ''' <param name="source">移行元TrackSetting</param>
        ''' <param name="dest">移行先TrackSetting</param>
        ''' <returns>移行先TrackSetting</returns>
        Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal IsMonochrome As Boolean _
        ) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            'コピー先がない場合、newする
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            '個別コピー
            With dest
                ' source must not be Nothing; the first read here would raise a
                ' NullReferenceException.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                'Bug23899(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.7] Start
                .EnableTrackPassword = source.EnableTrackPassword
                'Bug23899(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.7] End
                .TrackPassword = source.TrackPassword
                ' The nested groups below are written in place on the destination's existing
                ' sub-objects, not replaced, so those sub-objects must already exist on dest.
                .AccountStop = source.AccountStop

                'TotalPrint  Bug23905(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.10] Start
                With .TotalPrint
                    ' Only the limit and its on/off switch are carried over for the total print
                    ' group.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'Bug23905(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.10] End

                'BwPrint    Bug23906(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.11][12] Start
                'BwPrint
                With .BwPrint
                    ' The IsPrint values of the black-and-white and colour groups are also read
                    ' again below to derive the function-limit settings.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Bug23906(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.11][12] End

                'ColorPrint Bug23907(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.13][14] Start
                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'Bug23907(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.13][14] End

                'ColorSend  Bug23908(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.15-18] Start
                'ColorSend
                With .ColorSend
                    ' Only IsSend is copied for colour sending, and it later decides the fax and
                    ' print-send limits.
                    .IsSend = source.ColorSend.IsSend
                End With
                'Bug23908(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.15-18] End

                'BoxNumberLimit Bug23934(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.4.対象項目[No.19-22] Start
                With .BoxNumberLimit
                    ' All four limit fields are copied one to one for the box-number limit.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'Bug23934(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.4.対象項目[No.19-22] End

                'FunctionLimit Bug23910(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.24-27] Start
                With .FunctionLimit
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 Start
                    'Bug25614(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 Start
                    If IsMonochrome = False Then
                        ' For colour machines, colour printing allowed gives "All" whatever the
                        ' black-and-white setting is. Black-and-white only gives "BlackOnly", and
                        ' neither gives "Off"; copy, scan and print always receive the same value.
                        If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' For example, colour printing off, black-and-white printing on and colour
                        ' sending off gives "BlackOnly" for all five settings.
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '機種がモノクロ機の場合、"フルカラー" "ブラックのみ" → フルカラーに変換
                        .EnableCopy2 = "All"
                        ' On monochrome machines copy, print and print-send are always "All", and
                        ' the print flags are not read at all.
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        ' Only fax send and scan depend on ColorSend.IsSend here. With the same
                        ' example input they become "BlackOnly", while the other three stay "All".
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    End If
                    'Bug25614(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 End
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 End
                End With
                'Bug23910(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.24-27] End

                'CopyCustomPattern Bug23911(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.28-31] Start
                With .CopyCustomPattern
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 Start
                    .IsEnable = False
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 End
                End With
                'Bug23911(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.28-31] End

                'ScanCustomPattern Bug23911(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.28-31] Start
                With .ScanCustomPattern
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 Start
                    .IsEnable = False
                    'Bug25659(V50) MFP[池袋][6.5][UnityToUnity][ユーザ認証]　Track情報.機能制限.～機能の値の変換処理 End
                End With
                'Bug23911(V45) MFP[長門][6.0][UnityToUnity]UserAuth 版数アップ_V2.X_Unity⇒UnityMovement 仕様書＞4.17.1.対象項目[No.28-31] End

            End With

            ' dest is ByRef, so a caller that passed a Nothing variable also receives the new
            ' object through that variable.
            Return dest
        End Function

        ''' <summary>
        ''' DataObject→DataObject(メモリ空間あり)へデータをコピーするメソッド
        ''' </summary>
        ''' <param name="source">移行元TypeCounter</param>
        ''' <param name="dest">移行先TypeCounter</param>
        ''' <returns>移行先TypeCounter</returns>
        Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            'コピー先がない場合、newする
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            '個別コピー
            With dest
                ' source must not be Nothing, because the first field read would raise a
                ' NullReferenceException.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ' A literal Nothing argument, as ConvertItem passes, leaves only this return value as
            ' the way to reach the new counter.
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter for size-based counters: it allocates a destination when
        ''' given Nothing and copies the size code and count.
        ''' </summary>
        Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            'コピー先がない場合、newする
            If dest Is Nothing Then dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            '個別コピー
            With dest
                ' source must not be Nothing; only these two fields are copied onto dest.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' Returns the filled destination, which ConvertItem adds directly to the rebuilt size
            ' counter list.
            Return dest
        End Function


#End Region


    End Class
End Namespace
