' Converts user-auth track records from the V53 data objects into V5.11 ones. ConvertItem builds
' or refills one V5.11 track from a V53 track. It uses ConvertTrackSetting for the settings,
' ConvertTypeCounter and ConvertSizeCounter for each counter entry, and CCommon.GetEditFlag for
' the edit flag. CreateCollection converts a whole list into fresh items, while MoveCollection
' writes source items in order into existing destination items flagged Appended or Modified and
' reports how many it wrote. The settings conversion also rewrites the print and send permissions
' from the V53 colour-mode strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter


Namespace V53tov511s.UserAuth
''' <summary>
''' V53からV5.11へのUserAuth.CTrack変換クラス
''' </summary>
Public Class CTrack

#Region "リスト用メソッド"
    ''' <summary>
    ''' コレクションの作成
    ''' </summary>
    ''' <param name="sourceList">コレクション(変換元)</param>
    ''' <returns>コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' Every source item gets a new destination item in the same order. A Nothing entry becomes
        ' a Nothing entry, because ConvertItem returns Nothing for it.
        Dim destList As New CTrackInfoCollection
        For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' コレクションの転送
    ''' </summary>
    ''' <param name="sourceList">オリジナルコレクション(変換前)</param>
    ''' <param name="destList">コピー後コレクション(変換後)</param>
    ''' <param name="intStartIndex">コピーを開始するインデックス(オリジナル側)</param>
    ''' <returns>コピー数</returns>
    Public Shared Function MoveCollection _
    (ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
    ByRef destList As CTrackInfoCollection, _
    ByVal intStartIndex As Integer) As Integer

        ' editFlagIn holds the destination indexes of the slots to overwrite, and intListCount is
        ' how many were found.
        Dim index As Integer
        Dim editFlagIn As Integer() = Nothing
        Dim intListCount As Integer = 0

        ''043 ↓↓↓↓
        ''変換元と先でインデックスが合っていない問題を修正
        Dim intCopyCount As Integer = 0
        ''043 ↑↑↑↑

        With destList

            ''既存リストの更新
            If intStartIndex < .Count Then
                ' Collects the indexes of destination items flagged Appended or Modified, from
                ' intStartIndex to the end. Example: with five items, intStartIndex 2 and flags
                ' Registered, Appended, Modified at 2, 3, 4, editFlagIn becomes {3, 4} and
                ' intListCount 2.
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match and keeps the earlier
                            ' indexes.
                            ReDim Preserve editFlagIn(intListCount)
                            editFlagIn(intListCount) = index
                            intListCount += 1
                    End Select
                Next

                ' With no matching slot the source is not read at all and 0 is returned.
                If intListCount > 0 Then
                    ''043 ↓↓↓↓
                    ''変換元と先でインデックスが合っていない問題を修正
                    For Each sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        ' Only Appended or Modified source items are copied. The k-th such item
                        ' goes into the k-th collected slot, so the source's own positions are not
                        ' used. Continuing the example, three Appended source items fill slots 3
                        ' and 4, and the third one stops the loop.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intCopyCount >= intListCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed here.
                                ConvertItem(sourceItem, .Item(editFlagIn(intCopyCount)))
                                intCopyCount += 1
                        End Select
                    Next
                    ''043 ↑↑↑↑

                End If

            End If

        End With

        ' This is the number of destination items rewritten, never more than the number of
        ' Appended or Modified slots found.
        Return intCopyCount

    End Function
#End Region

#Region "単体変換"
    ''' <summary>
    ''' 単体の変換
    ''' </summary>
    ''' <param name="source">単体インスタンス(変換元)</param>
    ''' <param name="dest">単体インスタンス(変換後)</param>
    ''' <returns>単体インスタンス(変換後)</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
        ' A Nothing source yields Nothing and leaves any given dest unchanged.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New CTrackInfo()

        With dest
            ' The settings are always rebuilt as a new object, so a reused dest does not keep its
            ' old TrackSetting.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, a reused dest keeps whatever TrackCounter it had.
            ' Otherwise a new counter with new lists replaces it, so entries never pile up across
            ' calls.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim index As Integer = 0
                    .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next

                End With
            End If

            ' The edit flag is mapped after the data is copied, and the counter-clear flag is
            ' copied as is.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
#End Region

#Region "子テーブル変換"
    ''' <summary>
    ''' CTrackSetting の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As CTrackSetting) As CTrackSetting
        ' Passing Nothing makes a new settings object, which is also stored back through the ByRef
        ' parameter.
        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword

            .TrackPassword = source.TrackPassword

            ' These writes go into dest's existing nested objects. So TotalPrint, BwPrint,
            ' ColorPrint, ColorSend and BoxNumberLimit must be non-null on dest, and the same
            ' objects must be non-null on source.
            .TotalPrint.Limit = source.TotalPrint.Limit
            .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

            ' The IsPrint and IsSend values copied here and below are overwritten by the
            ' colour-mode block that follows, so the source's own values for them never reach the
            ' result.
            .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
            .BwPrint.IsPrint = source.BwPrint.IsPrint
            .BwPrint.Limit = source.BwPrint.Limit

            .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
            .ColorPrint.IsPrint = source.ColorPrint.IsPrint
            .ColorPrint.Limit = source.ColorPrint.Limit

            .ColorSend.IsSend = source.ColorSend.IsSend

            .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
            .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
            .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
            .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue

            ''' V61対応 （）期待値反映
            'カラーモードでのプリント反映
            With source.FunctionLimit
                ' If any one of the three print-related settings is "All", both colour and
                ' black-and-white printing are turned on, and this test wins over "BlackOnly".
                ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True. A
                ' Nothing setting simply fails the Equals test.
                If ("All".Equals(.EnableCopy2) OrElse _
                    "All".Equals(.EnablePrintSend2)) OrElse _
                    "All".Equals(.EnablePrint2) Then
                    '全てのカラー設定がオンの時は、カラーモードでのプリントをオンとする
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf (("BlackOnly".Equals(.EnableCopy2) OrElse _
                    "BlackOnly".Equals(.EnablePrintSend2)) OrElse _
                    "BlackOnly".Equals(.EnablePrint2)) Then
                    '白黒のみ(分類コードが0でないカラー)がオンの時は、カラーモードでのプリントは常にオフ、
                    '白黒モードでのプリントは常にオン
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    '全てのカラー設定がオフ(白黒のみもオフ含む)の時、カラーモードでのプリントは常にオフ、
                    '白黒モードでのプリントは常にオフ
                    dest.ColorPrint.IsPrint = False
                    ' Reached when none of the three settings is "All" or "BlackOnly", including
                    ' when all of them are Nothing.
                    dest.BwPrint.IsPrint = False
                End If

                'カラーモードでの送信
                If ("All".Equals(.EnableFaxSend2) OrElse _
                    "All".Equals(.EnableScan2)) Then
                    '全てのカラー設定がオンの時は、カラーモードでの送信をオンとする
                    dest.ColorSend.IsSend = True
                Else
                    '全てのカラー設定がオフの時は、カラーモードでの送信をオフとする
                    dest.ColorSend.IsSend = False
                End If
            End With
            ''' V61対応 ここまで
        End With

        ' In the send test above, IsSend is True only when EnableFaxSend2 or EnableScan2 is "All".
        ' "BlackOnly" for these gives False.
        Return dest
    End Function

    ''' <summary>
    ''' CTypeCounter の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As CTypeCounter) As CTypeCounter
        ' Same create-when-Nothing pattern as ConvertTrackSetting. The source must not be Nothing,
        ' because its fields are read directly.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As CSizeCounter) As CSizeCounter
        ' Copies the paper size code and its count into a new or given V5.11 size counter. The
        ' source must not be Nothing.
        If dest Is Nothing Then
            dest = New CSizeCounter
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
