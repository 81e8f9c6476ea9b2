' Converts track records, with their limit settings and page counters, from the V50 device data
' model into the V30 model. CreateCollection builds a fresh V30 collection holding one new item
' per source item. MoveCollection instead writes qualifying source items over existing destination
' entries flagged Modified or Appended, from a start index onward. Both send each item through
' ConvertItem, which rebuilds the track setting through ConvertTrackSetting, rebuilds each counter
' list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. All members are shared and keep no state between calls.
Namespace V50toV30.UserAuth
''' <summary>
''' Track情報変換
''' </summary>
''' <remarks></remarks>
Public Class CTrack

    ''' <summary>
    ''' Keeps the source order and never skips an item: ConvertItem returns Nothing for a Nothing
    ''' source item, so that entry becomes a Nothing entry in the result. An empty source gives an
    ''' empty collection, and passing Nothing as the destination makes ConvertItem create each item
    ''' new.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        Dim rc As New v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        For Each item As v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            rc.Add(ConvertItem(item, Nothing))
        Next
        Return rc
    End Function

    ''' <summary>
    ''' Collection間での移行に使用する
    ''' </summary>
    ''' <param name="sourceList">変換元Collection</param>
    ''' <param name="destList">出力先Collection</param>
    ''' <param name="intStartIndex">出力先Collectionの更新を開始するCollectionのインデックス番号</param>
    ''' <returns>更新された出力先Collectionの件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim intCount As Integer
        ' Indexes of the destination entries that may be overwritten, in ascending order. It stays
        ' Nothing when none qualify, and the intCount check below keeps it from being read in that
        ' case.
        Dim tgtIndexList As Integer() = Nothing
        ' Number of destination entries actually overwritten; this is the return value and also
        ' the position of the next slot to fill.
        Dim cnt As Integer = 0
        ' A start index at or past the end of destList skips all work, and the method returns 0.
        If intStartIndex <= destList.Count - 1 Then
            For i = intStartIndex To destList.Count - 1
                ' Only destination entries flagged Modified or Appended become targets. The array
                ' grows by one element per match, so its length always equals intCount.
                Select Case destList(i).EditFlag
                    Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve tgtIndexList(intCount)
                        tgtIndexList(intCount) = i
                        intCount += 1
                End Select
            Next i

            If intCount > 0 Then
                For Each item As v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                    Select Case item.EditFlag
                        ' Source items flagged Deleted, NotRegistered, OnError or OnErrorDuplicate
                        ' fall to Case Else and are passed over without using a slot.
                        Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Updates the existing destination entry in place, so the return value
                            ' is not needed. The nth qualifying source item goes to the nth
                            ' collected slot. For example, if the destination flags from index 2
                            ' are Add, None, Update, the slots are 2 and 4. Source items flagged
                            ' Update, some other flag, None then fill slots 2 and 4, and the
                            ' method returns 2. Once every collected slot is filled, the remaining
                            ' source items are not moved.
                            If cnt >= intCount Then Exit For
                            ConvertItem(item, destList(tgtIndexList(cnt)))
                            cnt += 1
                        Case Else
                    End Select
                Next
            End If
        End If

ExitFunction:
        ' The result lies between 0 and the number of overwritable slots. It is smaller than that
        ' number when fewer source items qualify than there are slots.
        Return cnt
    End Function


    ''' <summary>
    ''' クラス変換
    ''' </summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

        '引数チェック
        If source Is Nothing Then Return Nothing

        ' A caller-supplied destination is updated in place and returned as is. Only when none is
        ' given is a new V30 item created.
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.CTrackInfo


        ' 変換先クラス
        With dest
            'TrackSetting
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            'TrackCounter
            If source.TrackCounter IsNot Nothing Then
                ' The counter object is replaced rather than updated, so an overwritten
                ' destination never keeps old list entries. When the source has no TrackCounter,
                ' the destination keeps whatever counter it already had.
                .TrackCounter = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0

                    '合計枚数
                    .TotalCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source list must be non-Nothing, since its Count is read. An empty list
                    ' runs the loop zero times and leaves an empty destination list; the copy,
                    ' print, scan/fax and size lists below follow the same pattern.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'コピー枚数
                    .CopyCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'プリント枚数
                    .PrintCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'スキャナー送信枚数
                    .ScanFaxCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' Sizeカウンタ
                    .TotalSizeCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            'EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            'IsExecuteCounterClear
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

ExitFunction:
        ' Returns the destination object, which is the same instance the caller passed when one
        ' was given.
        Return dest
    End Function

    ''' <summary>
    ''' Track情報クラス変換
    ''' </summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a newly created object is also handed back through the caller's
        ' variable. ConvertItem passes a literal Nothing and uses only the return value, so its
        ' TrackSetting is always a new object.
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' 変換先クラス
        With dest
            'TrackID
            .TrackID = source.TrackID

            'TrackType
            .TrackType = source.TrackType

            'TrackName
            .TrackName = source.TrackName

            'TrackInfo
            .TrackInfo = source.TrackInfo

            'EnableTrackPassword
            .EnableTrackPassword = source.EnableTrackPassword

            'TrackPassword
            .TrackPassword = source.TrackPassword


            ' Track Limit 設定項目
            'TotalPrintCounter
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BwPrintCounter
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' IsPrint is copied here for both monochrome and color printing, but every branch
                ' of the FunctionLimit rules below overwrites both flags, so the final values
                ' never come from these copies.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'ColorPrintCounter
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'ColorSendCounter
            With .ColorSend
                ' This copied value is overwritten in both branches of the fax/scan rule below, so
                ' the result depends only on those two function limits.
                .IsSend = source.ColorSend.IsSend
            End With

            'BoxNumberLimit

            With source.FunctionLimit
                ' The three print-related limits are strings tested in order of precedence. "All"
                ' in any of copy, print-send or print enables both color and monochrome printing;
                ' otherwise "BlackOnly" in any of them enables only monochrome; otherwise both are
                ' disabled. For example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" takes
                ' the first branch and sets both flags True. Equals is called on the literal, so a
                ' Nothing field simply fails the case-sensitive match instead of throwing.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    '
                    '*** All → All変換
                    'すべての場合
                    '
                    ' 【V5】
                    '    PrintColor = All
                    '
                    ' 【V4】
                    '    PrintColor = OFF   だと無色カウント
                    '                 ON    だと有色カウント
                    '
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    '
                    '*** カラー, モノクロ or なし → モノクロ変換
                    'モノクロColorの場合
                    '
                    ' 【V5】
                    '    PrintColor = BlackOnly    モノクロ
                    '
                    ' 【V4】
                    '    PrintColor = OFF       モノクロカウンタ
                    '                 ON        カラーカウンタ
                    '
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else
                    '
                    '*** カラー, モノクロ or なし → モノクロ変換
                    'モノクロ or なしの場合
                    '
                    ' 【V5】
                    '    PrintColor = BlackOnly or None  モノクロ
                    '
                    ' 【V4】
                    '    PrintColor = OFF   モノクロカウンタ
                    '                 ON    カラーカウンタ
                    '
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If

                ' Color sending depends only on the fax send and scan limits. "All" in either
                ' gives True, and any other value, including "BlackOnly", gives False.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    ' してい `すべて` の場合
                    dest.ColorSend.IsSend = True
                Else
                    ' 上記以外の場合
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

ExitFunction:
        ' Returns the same object that the ByRef argument now refers to.
        Return dest
    End Function

    ''' <summary>
    ''' Counter情報クラス変換
    ''' </summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' 変換先クラス
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count one to one. As in ConvertTrackSetting, an object
        ' created here is also returned through the ByRef argument.
        With dest
            'CounterType
            .CounterType = source.CounterType

            'Count
            .Count = source.Count
        End With

ExitFunction:
        Return dest
    End Function

    ''' <summary>
    ''' Counter情報クラス変換
    ''' </summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' 変換先クラス
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count one to one, with the same ByRef handling of a newly
        ' created destination.
        With dest
            'SizeCode
            .SizeCode = source.SizeCode

            'Count
            .Count = source.Count
        End With

ExitFunction:
        Return dest
    End Function


End Class
End Namespace
