' Converts track records, each a track's settings plus its usage counters, from the V74 user-auth
' data model into the V422 model. CreateCollection builds a new destination list by converting
' every source item in order. MoveCollection instead overwrites existing destination items marked
' Appended or Registered, from a start index onward. Both go through ConvertItem, which hands the
' settings block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each converter fills the destination it is given, or creates one when that
' is Nothing, and returns it.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports SrcDefine = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DstDefine = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV422.Common

Namespace V74toV422.UserAuth
Public Class CTrack
#Region "< CreateCollection (COLを作成) >"
    ''' <summary>
    ''' CreateCollection (COLを生成)
    ''' </summary>
    ''' <param name="sourceList">変換前情報</param>
    ''' <returns>変換後情報</returns>
    ''' <remarks>[
    ''' Date: 2015/11/06
    ''' Version 4.1.44011.24122
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection

        Dim destList As DstAuth.CTrackInfoCollection
        destList = New DstAuth.CTrackInfoCollection
        ' Nothing is passed as the destination so ConvertItem creates each item. A Nothing source
        ' item makes ConvertItem return Nothing, and that Nothing is added to the list as an
        ' entry.
        For Each itemIn As SrcAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(itemIn, Nothing))
        Next itemIn
        Return destList

    End Function
#End Region

#Region "< MoveCollection (Move COLデータ) >"

    ''' <summary>
    ''' MoveCollection (Move COLデータ)
    ''' </summary>
    ''' <param name="sourceList">変換前情報</param>
    ''' <param name="destList">変換後情報</param>
    ''' <param name="intStartIndex">設定を開始するIndex</param>
    ''' <returns>次に設定するIndexの開始情報</returns>
    ''' <remarks>[
    ''' Date: 2015/11/06
    ''' Version 4.1.44011.24122
    ''' </remarks>
    Public Shared Function MoveCollection(
    ByVal sourceList As SrcAuth.CTrackInfoCollection,
    ByRef destList As DstAuth.CTrackInfoCollection,
    ByVal intStartIndex As Integer) As Integer

        ' 書込んだDest配列位置の位置を記憶
        Dim intIndex() As Integer = Nothing
        ' intCreateCnt counts the writable destination slots found. intWriteCnt counts the items
        ' actually written and is the return value.
        Dim intCreateCnt As Integer = 0
        Dim intWriteCnt As Integer = 0
        Dim intSourceIndex As Integer
        ' 書込み可能項目数を取得 -- 追加用 ---
        With destList

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 _
               Then
                ' The scan records, in ascending order, the index of each Appended or Registered
                ' destination item from intStartIndex to the end. For example, with intStartIndex
                ' 1, Count 4 and qualifying items at 1 and 3, intIndex becomes {1, 3} and
                ' intCreateCnt becomes 2.
                For intSourceIndex = intStartIndex To .Count - 1 Step 1
                    ' 作成モード（追加・更新）の時のみ値をセット
                    If .Item(intSourceIndex).EditFlag = DstDefine.EEditFlag.Appended _
                       OrElse .Item(intSourceIndex).EditFlag = DstDefine.EEditFlag.Registered Then
                        '-- 書込みできる項目数をカウント
                        ReDim Preserve intIndex(intCreateCnt)
                        intIndex(intCreateCnt) = intSourceIndex
                        intCreateCnt += 1
                    End If
                Next
                ' 作成する要素がある場合
                If intCreateCnt > 0 Then
                    '///////////////////////////////////////////////////////////////////////////
                    '   対象のSourceを作成モードの数だけ取得して設定する

                    For Each itemIn As SrcAuth.CTrackInfo In sourceList

                        ' Only Create, Write and Update source items are copied. Each one
                        ' takes the next recorded slot in order. Qualifying items beyond
                        ' the last slot are not converted.
                        Select Case itemIn.EditFlag
                            ' 追加モードの場合処理
                            Case SrcDefine.EEditFlag.Appended, SrcDefine.EEditFlag.Registered, SrcDefine.EEditFlag.Modified
                                ' This stops the loop once every recorded slot has been used, so
                                ' intIndex is never read past its last entry.
                                If intWriteCnt >= intCreateCnt Then Exit For
                                ' The existing destination item is updated in place and the
                                ' returned reference is not needed. A Modified source item also
                                ' qualifies here, although destination slots are chosen only by
                                ' Appended or Registered.
                                ConvertItem(itemIn, .Item(intIndex(intWriteCnt)))
                                ' 追加した数を更新
                                intWriteCnt += 1
                            ' Source items with any other flag are skipped and use up no slot.
                            Case Else
                        End Select

                    Next itemIn
                End If
            End If
        End With
        ' The value returned is the number of items written, not an index. With slots {1, 3} and
        ' three qualifying source items, two are written and 2 is returned.
        Return intWriteCnt

    End Function
#End Region

#Region "< ConvertItem (アイテムの変換) >"
    ''' <summary>
    ''' アイテムの変換 
    ''' </summary>
    ''' <param name="source">変換前情報</param>
    ''' <param name="dest">変換後情報</param>
    ''' <returns>CTrackInfo</returns>
    ''' <remarks>
    ''' Date: 2015/11/06
    ''' Version 4.1.44011.24122
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo

        ' A Nothing source returns Nothing and leaves any given destination untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If
        ' 出力ハンドル設定
        If (dest Is Nothing) Then
            ' dest is passed ByVal, so a newly created item reaches the caller only through the
            ' return value.
            dest = New DstAuth.CTrackInfo
        End If

        With dest
            '-- トラック登録設定情報
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter block, the destination keeps whatever TrackCounter it
            ' already had.
            If (Not source.TrackCounter Is Nothing) Then
                .TrackCounter = New DstParam.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim iLpNum As Integer = 0

                    '-- トラックカウンタ設定情報
                    .TotalCounterList = New DstParam.CTypeCounterCollection
                    For iLpNum = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(iLpNum), Nothing))
                    Next
                    .CopyCounterList = New DstParam.CTypeCounterCollection
                    For iLpNum = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(iLpNum), Nothing))
                    Next
                    .PrintCounterList = New DstParam.CTypeCounterCollection
                    For iLpNum = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(iLpNum), Nothing))
                    Next
                    .ScanFaxCounterList = New DstParam.CTypeCounterCollection
                    For iLpNum = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(iLpNum), Nothing))
                    Next
                    .TotalSizeCounterList = New DstParam.CSizeCounterCollection
                    For iLpNum = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(iLpNum), Nothing))
                    Next
                End With
            End If
            ' Unity項目追加
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied as is, while EditFlag is mapped between the two
            ' enum sets by CCommon.GetEditFlag.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function
#End Region

#Region "< ConvertTrackSetting (トラック情報) >"
    ''' <summary>
    ''' The nested objects TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit are written
    ''' through With blocks. They must therefore already exist on dest, including one created here.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting
        ' 出力ハンドル設定
        If (dest Is Nothing) Then
            dest = New DstParam.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' トータル印刷制限有効無効設定
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            ' 白黒印刷設定
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here and for ColorPrint are overwritten later by the
                ' FunctionLimit mapping.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            ' カラー印刷設定
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' カラー送信設定
            .ColorSend.IsSend = source.ColorSend.IsSend
            ' 各ボックス制限設定
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ' 複合機機能の制限（FunctionLimit） -> 印刷設定（ColorPrint）と送信設定（ColorSend）への変換要
            With source.FunctionLimit
                ' "All" in any of the three fields takes precedence over "BlackOnly". For example,
                ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" enables both colour and
                ' black-and-white printing. The comparison is case-sensitive, and a Nothing field
                ' matches neither value.
                If ("All".Equals(.EnableCopy2) OrElse _
                "All".Equals(.EnablePrintSend2) OrElse _
                "All".Equals(.EnablePrint2)) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse _
                "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                "BlackOnly".Equals(.EnablePrint2)) Then
                    ' Here "BlackOnly" appears in at least one field and none holds "All", so only
                    ' black-and-white printing is enabled.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Colour sending is on only when fax send or scan is "All". EnablePrintSend2 is
                ' not consulted here, and "BlackOnly" or any other value turns colour sending off.
                If ("All".Equals(.EnableFaxSend2) OrElse _
                "All".Equals(.EnableScan2)) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With
        Return dest
    End Function

#End Region

#Region "< ConvertTypeCounter (機能別（タイプ別）のカウンタを設定) >"
    ''' <summary>
    ''' This copies the counter type and count into dest, creating dest first when it is Nothing.
    ''' Because dest is ByRef, the new object also reaches a caller that passed a variable.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
        ' 出力ハンドル設定
        If (dest Is Nothing) Then
            dest = New DstParam.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

#Region "< ConvertSizeCounter (用紙サイズ別印刷カウンタ) >"
    ''' <summary>
    ''' Size counters are copied the same way, keyed by SizeCode instead of CounterType.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
        ' 出力ハンドル設定
        If (dest Is Nothing) Then
            dest = New DstParam.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region
End Class
End Namespace
