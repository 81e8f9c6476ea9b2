' Converts user-auth track records from the V50 data model into the V422 model. CreateCollection
' builds a new V422 collection, while MoveCollection writes converted source records into existing
' destination records starting at a given position. Both go through ConvertItem for each record,
' which hands the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each converter creates its destination object when given Nothing and returns
' the filled object, so a caller can either build new records or fill ones it already holds.
Namespace V50toV422.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' CTrackInfoCollectionクラスを収集し、それを返す
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As _
                                                DataObjectV50.Device.UserAuth.CTrackInfoCollection) _
                                                 As DataObjectV422.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For Each task As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a new destination for each item. A
                ' Nothing entry in the source list comes back as Nothing and is added as Nothing,
                ' so the result always has the same count as the source.
                destList.Add(ConvertItem(task, Nothing))
            Next

            CreateCollection = destList
        End Function


        ''' <summary>
        ''' コレクション情報を移し替える
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As _
                                          DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intIndex() As Integer = Nothing
            Dim addCount As Integer = 0
            Dim index As Integer = 0

            ' 変換元の追加レコードの位置を取得します。
            With destList
                ' When intStartIndex is past the last index, no slots are collected and the
                ' method returns 0 without writing anything.
                If intStartIndex <= (.Count - 1) Then
                    ' Collects, in ascending order, the destination positions from intStartIndex
                    ' onward whose flag is Appended or Modified; these are the only slots that
                    ' will be overwritten. Example: flags Registered, Appended, Modified,
                    ' Registered with intStartIndex 1 give intIndex = {1, 2} and addCount = 2.
                    For i = intStartIndex To (.Count - 1)
                        ' どのレコードを処理すればいいのか見極める
                        Select Case .Item(i).EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one slot per match, and Preserve keeps the positions
                        ' already stored.
                        ReDim Preserve intIndex(addCount)
                        intIndex(addCount) = i
                        addCount += 1
                    Next
                End If
            End With

            ' 変換元のレコードを変換先に移し変えます。（追加レコードのみ）
            If addCount > 0 Then
                ' Source records flagged Registered, Appended or Modified are matched in order to
                ' the collected slots. Records with any other flag are skipped without using up a
                ' slot.
                For Each task As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                    Select Case task.EditFlag
                        'レコード編集フラグが「無変更」「挿入」「更新」以外の時は、処理を飛ばす
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Once every slot is filled, the remaining source records are dropped.
                            If index >= addCount Then Exit For
                            ' Passes the existing destination record, so ConvertItem fills that
                            ' object instead of creating a new one. This also overwrites its
                            ' EditFlag with the mapped source flag.
                            ConvertItem(task, destList(intIndex(index)))
                            index += 1
                    End Select
                Next
            End If

            ' Returns how many records were written, from 0 up to addCount.
            MoveCollection = index
        End Function

        'IN:source OUT(省略可能):dest 対象:1レコード分
        'TrackID
        'EditFlag
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DataObjectV422.Device.UserAuth.CTrackInfo) As DataObjectV422.Device.UserAuth.CTrackInfo

            Dim intLoop As Integer

            ' A Nothing source returns Nothing before any destination is created or changed.
            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then
                dest = New DataObjectV422.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed as the destination, so TrackSetting is always replaced by a
                ' new object, even when the reused record already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' With no source counter, the destination's TrackCounter is left as it was. When a
                ' record is reused, this keeps its old counters.
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter is built each time, so the five lists are rebuilt rather than
                    ' appended to.
                    .TrackCounter = New DataObjectV422.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intLoop = 0
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list gives an empty destination list, because the loop
                        ' from 0 to -1 does not run.
                        For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If

                ' The flag goes through GetEditFlag rather than being assigned directly, because
                ' the V50 and V422 flag enums are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ConvertItem = dest

        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                        ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) As _
                                                         DataObjectV422.Device.UserAuth.Parameter.CTrackSetting


            ' dest is ByRef, so a caller passing a Nothing variable receives the new object in
            ' that variable.
            If (dest Is Nothing) Then dest = New DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

            With dest
                ' Unlike ConvertItem, this method has no Nothing check. source and its nested
                ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit
                ' members are used directly and must exist.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit            ' OPT：プリント累計制限値
                    .IsLimitOn = source.TotalPrint.IsLimitOn    ' OPT：プリント累計制限ON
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

                ' The IsPrint values copied above are overwritten here from the V50 function
                ' limits. Any "All" wins over any "BlackOnly". Example: EnableCopy2 "BlackOnly"
                ' with EnableScan2 "All" enables both colour and black-and-white. Both are
                ' disabled only when none of the three values is "All" or "BlackOnly". The
                ' comparisons are case-sensitive, and a Nothing value matches neither string.
                Dim sourceLimit As DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
                '機能制限（0:無し 1:カラーのみ　2:黒のみ）
                If ("All".Equals(sourceLimit.EnableCopy2)) OrElse ("All".Equals(sourceLimit.EnableScan2)) OrElse ("All".Equals(sourceLimit.EnablePrint2)) Then    '両方無し
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(sourceLimit.EnableCopy2)) OrElse ("BlackOnly".Equals(sourceLimit.EnableScan2)) OrElse ("BlackOnly".Equals(sourceLimit.EnablePrint2)) Then    'カラー制限
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else                                                                    '両方制限
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' This overwrites the IsSend value copied above. Sending is allowed when either
                ' the fax-send or print-send value is exactly "All", and is blocked otherwise.
                If ("All".Equals(sourceLimit.EnableFaxSend2)) OrElse ("All".Equals(sourceLimit.EnablePrintSend2)) Then    '両方無し
                    dest.ColorSend.IsSend = True
                Else                                                                        '両方制限
                    dest.ColorSend.IsSend = False
                End If
            End With

            ConvertTrackSetting = dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. dest is ByRef and is created when Nothing.
        ''' ConvertItem always passes Nothing, so every entry becomes a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As _
                                                     DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ConvertTypeCounter = dest

        End Function

        ''' <summary>
        ''' Copies the size code and count the same way as ConvertTypeCounter. It creates the
        ''' destination when given Nothing and returns it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As _
                                                     DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest

        End Function


    End Class
End Namespace
