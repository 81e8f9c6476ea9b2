' Converts user-authentication track data from the V74 object model into the V345 model.
' CreateCollection builds a fresh collection by converting each item. MoveCollection instead
' writes converted items into existing destination entries that are flagged as modified or
' deleted. Both routes go through ConvertItem, which builds the track setting with
' ConvertTrackSetting and rebuilds every counter list with ConvertTypeCounter and
' ConvertSizeCounter. Each converter takes an optional destination and creates one when it is
' Nothing, so the same code serves both building and in-place overwriting.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports OBJ_V345COMMON = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports OBJ_V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports OBJ_V74PARAM = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports OBJ_V74COMMON = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V74toV345.UserAuth

    ''' <summary>
    ''' CTrack情報を変換するClass
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' CTrack情報を作成
        ''' </summary>
        ''' <param name="sourceList">コピー元CTrack情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As OBJ_V74.CTrackInfoCollection) As CTrackInfoCollection
            ' Each source item gets a brand-new destination object because ConvertItem is passed
            ' Nothing. A Nothing source item adds Nothing to the list, since ConvertItem returns
            ' Nothing for it.
            Dim destList As New CTrackInfoCollection

            For Each oTrackInfo As OBJ_V74.CTrackInfo In sourceList
                destList.Add(ConvertItem(oTrackInfo, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CTrack情報をコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元CTrack情報</param>
        ''' <param name="destList">コピー先CTrack情報</param>
        ''' <param name="intStartIndex">Indexのスタート位置</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As OBJ_V74.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' intFindIndex counts the destination slots found, intNo counts the slots filled so
            ' far, and intNo is what the method returns.
            Dim intFindIndex As Integer = 0
            Dim intNo As Integer = 0
            Dim aryIndex() As Integer = Nothing
            Dim intEditFlagIndex As Integer = 0

            With destList

                ' 変更、削除扱いになっているデータのインデックスを取得
                If intStartIndex <= .Count - 1 Then
                    For intEditFlagIndex = intStartIndex To .Count - 1
                        Select Case .Item(intEditFlagIndex).EditFlag
                            Case OBJ_V345COMMON.CEnumDefine.EEditFlag.Modified, OBJ_V345COMMON.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per hit, and ReDim Preserve keeps
                                ' the indices already recorded.
                                ReDim Preserve aryIndex(intFindIndex)
                                aryIndex(intFindIndex) = intEditFlagIndex
                                intFindIndex += 1
                        End Select
                    Next
                End If

                ' データをコピー
                If intFindIndex > 0 Then
                    ' Source items flagged Modified, Deleted or Registered are matched in order to
                    ' the recorded slots, and other flags are skipped without using a slot.
                    ' Continuing the example, a source list flagged Registered, other, Modified,
                    ' Deleted writes the first item into index 2 and the third into index 4. It
                    ' stops at the fourth and returns 2.
                    For Each oSource As OBJ_V74.CTrackInfo In sourceList
                        Select Case oSource.EditFlag
                            Case OBJ_V74COMMON.CEnumDefine.EEditFlag.Modified, OBJ_V74COMMON.CEnumDefine.EEditFlag.Deleted, OBJ_V74COMMON.CEnumDefine.EEditFlag.Registered
                                ' The loop stops once every recorded slot is filled, so surplus
                                ' source items are ignored. If there are fewer qualifying source
                                ' items, the remaining slots keep their old content.
                                If intNo >= intFindIndex Then Exit For
                                ' ConvertItem overwrites the existing destination object in place,
                                ' so the entry keeps its position and identity in destList.
                                ConvertItem(oSource, .Item(aryIndex(intNo)))
                                intNo += 1
                        End Select
                    Next
                End If

            End With

            Return intNo
        End Function

        ''' <summary>
        ''' CTrack情報をコピー
        ''' </summary>
        ''' <param name="source">コピー元CTrack情報</param>
        ''' <param name="dest">コピー先CTrack情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As OBJ_V74.CTrackInfo, _
                                           ByVal dest As CTrackInfo) As CTrackInfo
            ' A Nothing source yields Nothing, which CreateCollection adds to its list as is.
            If IsNothing(source) Then
                Return Nothing
            End If

            If IsNothing(dest) Then
                dest = New CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced with a new object instead of updating the one
                ' already on dest.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' CTrackが設定されていない場合がある
                If Not IsNothing(source.TrackCounter) Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim index As Integer = 0
                        ' Each counter list is recreated before filling, so a reused dest entry
                        ' does not keep counters from an earlier conversion. The source lists must
                        ' be non-null here.
                        .TotalCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two enum definitions through the shared
                ' helper rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTrackSetting情報を変換する
        ''' </summary>
        ''' <param name="source">コピー元CTrackSetting情報</param>
        ''' <param name="dest">コピー先CTrackSetting情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As OBJ_V74PARAM.CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As CTrackSetting

            ' Because dest is ByRef, a caller's variable that was Nothing receives the new
            ' instance.
            If IsNothing(dest) Then
                dest = New CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested groups are written through member access. This means dest must
                ' already hold non-null TotalPrint, BwPrint, ColorPrint, ColorSend and
                ' BoxNumberLimit objects, and source must have them too.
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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' FunctionLimit内を個別にチェックを行う
                Dim oFunctionLimit As OBJ_V74PARAM.CFunctionLimit = source.FunctionLimit
                ' The IsPrint values copied above are overwritten here from the FunctionLimit
                ' strings. "All" in any of copy, print-send or print enables both colour and
                ' black-and-white, and "BlackOnly" is checked only when no "All" is present.
                ' Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True. The
                ' comparisons are case-sensitive, and a Nothing property never matches.
                If "All".Equals(oFunctionLimit.EnableCopy2) OrElse _
                   "All".Equals(oFunctionLimit.EnablePrintSend2) OrElse _
                   "All".Equals(oFunctionLimit.EnablePrint2) Then
                    ' FunctionLimitのカラー印刷を判定
                    .ColorPrint.IsPrint = True
                    .BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(oFunctionLimit.EnableCopy2) OrElse _
                       "BlackOnly".Equals(oFunctionLimit.EnablePrintSend2) OrElse _
                       "BlackOnly".Equals(oFunctionLimit.EnablePrint2) Then
                    .ColorPrint.IsPrint = False
                    .BwPrint.IsPrint = True
                Else
                    ' Any other value, including Nothing in all three properties, disables both
                    ' colour and black-and-white printing.
                    .ColorPrint.IsPrint = False
                    .BwPrint.IsPrint = False
                End If

                ' This overrides the IsSend copied earlier. Only "All" on fax-send or scan turns
                ' colour sending on, so "BlackOnly" there leaves it False.
                If "All".Equals(oFunctionLimit.EnableFaxSend2) OrElse _
                   "All".Equals(oFunctionLimit.EnableScan2) Then
                    ' FunctionLimitのカラー送信を判定
                    .ColorSend.IsSend = True
                Else
                    .ColorSend.IsSend = False
                End If

                oFunctionLimit = Nothing
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter情報をコピー
        ''' </summary>
        ''' <param name="source">コピー元CTypeCounter情報</param>
        ''' <param name="dest">コピー先CTypeCounter情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As OBJ_V74PARAM.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter

            ' The same create-if-Nothing pattern applies, and only the counter type and count are
            ' carried over.
            If IsNothing(dest) Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounter情報をコピー
        ''' </summary>
        ''' <param name="source">コピー元CSizeCounter情報</param>
        ''' <param name="dest">コピー先CSizeCounter情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As OBJ_V74PARAM.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter

            ' Only the size code and the count are copied to the size counter.
            If IsNothing(dest) Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function


    End Class

End Namespace
