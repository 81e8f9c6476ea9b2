' Converts user-authentication track data from the V53 object model into the V421 model.
' CreateCollection builds a new V421 collection by running ConvertItem on every source track.
' MoveCollection instead overwrites existing destination entries in place, pairing edited sources
' with edited destinations by order. ConvertItem hands the settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through
' CCommon.GetEditFlag. ConvertTrackSetting also derives the V421 print and send permissions from
' the V53 string-valued function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V53toV421.Common
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV421.UserAuth

    ''' <summary>
    ''' トラックを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' ObjV53.Device.UserAuth.CTrackInfoCollection to CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元トラック</param>
        ''' <returns>変換後トラック</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As ObjV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
            Dim destList As New CTrackInfoCollection
            For Each source As ObjV53.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh CTrackInfo for each
                ' item, keeping source order; a Nothing source item makes ConvertItem return
                ' Nothing, and that is what gets added.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ObjV53.Device.UserAuth.CTrackInfoCollection to CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">変換元トラック</param>
        ''' <param name="destList">変換後トラック</param>
        ''' <param name="intStartIndex">変換開始インデックス</param>
        ''' <returns>編集されたトラック数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As ObjV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' counter counts the destination slots already overwritten and is the value returned.
            Dim counter As Integer = 0
            ' intEditFlagIndex collects the destList positions eligible for overwrite. It stays
            ' Nothing until the first match and grows by one element per match through ReDim
            ' Preserve, with intIndex holding its length.
            Dim intEditFlagIndex() As Integer = Nothing

            ' 編集されたトラックのインデックスを取得する
            Dim intIndex As Integer = 0
            ' Nothing is scanned and 0 is returned unless intStartIndex is at most the last index of
            ' destList.
            If intStartIndex < destList.Count Then
                ' Positions are collected in ascending order from intStartIndex. For example,
                ' intStartIndex 2 with flags at positions 2 to 5 of other, Modified, Appended,
                ' other gives intEditFlagIndex {3, 4} and intIndex 2.
                For intPos As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(intPos).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Modified
                            ReDim Preserve intEditFlagIndex(intIndex)
                            intEditFlagIndex(intIndex) = intPos
                            intIndex += 1
                    End Select
                Next

                ' 編集されたトラックがあれば変換する
                If intIndex > 0 Then
                    ' Sources are walked in collection order, and only those flagged Appended or
                    ' Modified in the V53 enum are used. With the slots {3, 4} above, sources
                    ' flagged Appended, other, Modified, Modified write into positions 3 and 4,
                    ' and the last source is not used.
                    For Each source As ObjV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case source.EditFlag
                            Case ObjV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 ObjV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 ObjV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Sources and destinations are paired by order. The nth added or
                                ' edited source is written into the nth added or edited
                                ' destination found above. Once every slot that scan found is
                                ' filled, the loop stops.
                                If counter >= intIndex Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' reference held in destList is unchanged and the return value is
                                ' not needed; that object's setting is replaced and its counter
                                ' lists are rebuilt.
                                ConvertItem(source, destList(intEditFlagIndex(counter)))
                                counter += 1
                        End Select
                    Next
                End If
            End If
            ' The result is how many slots were actually filled, from 0 up to intIndex. It is
            ' lower than intIndex when fewer edited sources exist than edited destinations.
            Return counter

        End Function

        ''' <summary>
        ''' ObjV53.Device.UserAuth.CTrackInfo to CTrackInfo
        ''' </summary>
        ''' <param name="source">変換元トラック</param>
        ''' <param name="dest">変換後トラック</param>
        ''' <returns>変換後トラック</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As ObjV53.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo) As CTrackInfo

            ' A Nothing source converts to Nothing and leaves dest untouched; a Nothing dest means
            ' a new object is built and returned.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CTrackInfo
            With dest
                ' Because Nothing is passed, a new CTrackSetting is always created, replacing any
                ' setting a reused dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is not touched: a new dest
                ' keeps whatever it starts with, and a reused dest keeps its old counter.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        ' Each of the five lists is rebuilt from empty, one newly converted
                        ' element per source element in the same order, so re-converting into a
                        ' reused dest does not pile up old entries. Every source list must be
                        ' non-Nothing because its Count is read.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two enum versions by CCommon.GetEditFlag
                ' rather than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' source and each of its nested parts must be non-Nothing. Nested parts of dest such as
        ''' TotalPrint and FunctionLimit are written into rather than created, so a new dest must
        ''' already hold them. dest is ByRef, so a caller's variable passed as Nothing also receives
        ''' the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As ObjV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As CTrackSetting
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
                    ' The IsPrint values copied here and IsSend below are provisional; the
                    ' function-limit block at the end overwrites all three.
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

                '機能制限　Start
                With source.FunctionLimit
                    'カラー印刷制御はコピーかプリント/送信の系統が許可となっていればカラー印刷をON
                    'その他に設定されているものは全て変換先：プリント　です
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        ' The checks run in order, so any single "All" wins over "BlackOnly". For
                        ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" turns on both
                        ' colour and monochrome print.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                        '白黒印刷制御はコピーかプリント/送信の系統が白黒両モードなら白黒印刷をON
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        ' Reached only when none of the three values is "All" and at least one is
                        ' exactly "BlackOnly"; that permits monochrome only.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                        '全てOFF
                    Else
                        ' Any other combination, including values that are Nothing (String.Equals
                        ' with Nothing gives False), disables both print modes.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    'FAXか送信でカラー送信可であればカラー送信を許可
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        ' Colour send depends only on the fax-send and scan values; the copy and
                        ' print values play no part here.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
                '機能制限　End
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing. Every caller in
        ''' this class passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As ObjV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter for per-size counts: dest is created when Nothing,
        ''' and the size code and count are copied.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As ObjV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
