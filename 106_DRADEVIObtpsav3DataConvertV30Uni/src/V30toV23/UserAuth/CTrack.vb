' Converts V30 track records into V23 track records, either as a new list or by overwriting
' entries of an existing V23 list. CreateCollection and MoveCollection both hand each record to
' ConvertItem. ConvertItem rebuilds the setting through ConvertTrackSetting and each counter list
' through ConvertTypeCounter and ConvertSizeCounter. MoveCollection reuses destination objects, so
' ConvertItem fills the object it is handed rather than a copy. All members are Shared and the
' class keeps no state between calls.
Imports V30 = DRADEVIO.bt.psa.v3
Imports V20 = DRADEVIO.bt.psa.v2

Namespace V30toV23.UserAuth

    ''' <summary>
    ''' 配置共通クラス
    ''' </summary>
    ''' <remarks>
    ''' [V40 No.40]
    ''' </remarks>
    Public Class CTrack

        ''' <summary>
        ''' 部門情報一覧クラスを作成する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V30.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As V20.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            ' One converted entry is added per source entry, in source order. Each is a new object
            ' because ConvertItem gets Nothing as its destination. An empty source gives an empty
            ' list.
            Dim rtn As New V20.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim target As V30.DataObjectV30.Device.UserAuth.CTrackInfo
            For Each target In sourceList
                rtn.Add(CTrack.ConvertItem(target, Nothing))
            Next
            Return rtn
        End Function

        ''' <summary>
        ''' 部門情報を次のリストに上書き
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V30.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As V20.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            ' Holds the positions in destList that may be overwritten. It stays Nothing until the
            ' first Modified entry is found.
            Dim aryIndexes() As Integer = Nothing
            Dim intEditCount As Integer = 0
            ' Counts the slots filled so far; it is also the value returned.
            Dim intResultIndex As Integer = 0
            Dim intIndex As Integer


            'Range=0 の場合、DBに存在する配置情報が１件しかない場合
            With destList
                ' Nothing is copied and 0 is returned unless at least one entry lies from
                ' intStartIndex to the end. With Count = 5, a start of 4 scans index 4, while a
                ' start of 5 scans none.
                If intStartIndex <= destList.Count - 1 Then
                    ' Only destination entries flagged Modified are collected as slots. Entries
                    ' with any other flag, and entries before intStartIndex, are never touched.
                    For intIndex = intStartIndex To destList.Count - 1
                        Select Case destList.Item(intIndex).EditFlag
                            Case V20.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per hit and keeps earlier values. After the scan,
                        ' aryIndexes(0) to aryIndexes(intEditCount - 1) hold the Modified
                        ' positions in ascending order.
                        ReDim Preserve aryIndexes(intEditCount)
                        aryIndexes(intEditCount) = intIndex
                        intEditCount = intEditCount + 1
                    Next

                    ' With no slots the source list is not read at all, and 0 is returned.
                    If intEditCount > 0 Then
                        ' Changed source entries are paired with the slots in order. Example:
                        ' Count = 6, start 2 and Modified at 2, 4 and 5 give slots {2, 4, 5}.
                        ' Source entries flagged Appended, another flag, Deleted, Modified,
                        ' Modified then go as follows: the first to 2, the second is skipped, the
                        ' third to 4, the fourth to 5, and the fifth meets the limit below.
                        For Each targetItem As V30.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                            Select Case targetItem.EditFlag
                                Case V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                        V30.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every slot is used, the remaining source entries are
                                    ' ignored, even changed ones.
                                    If intResultIndex >= intEditCount Then Exit For
                                    ' ConvertItem writes into the object already at that slot, so
                                    ' the list entry is updated in place and the return value is
                                    ' not needed.
                                    CTrack.ConvertItem(targetItem, .Item(aryIndexes(intResultIndex)))
                                    intResultIndex = intResultIndex + 1

                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of destination entries overwritten, from 0 up to the number
            ' of Modified slots.
            Return intResultIndex

        End Function

        ''' <summary>
        ''' 配置情報オブジェクトから、配置情報オブジェクトへの変換 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V30.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As V20.DataObjectV23.Device.UserAuth.CTrackInfo) As V20.DataObjectV23.Device.UserAuth.CTrackInfo
            Dim intIndex As Integer

            ' A missing source gives Nothing. In CreateCollection that Nothing is added to the new
            ' list as an entry.
            If source Is Nothing Then Return Nothing
            ' When a destination is passed in, that same object is filled and returned.
            If dest Is Nothing Then dest = New V20.DataObjectV23.Device.UserAuth.CTrackInfo
            With dest
                'V23項目
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, a reused destination keeps whatever TrackCounter it
                ' already had.
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object is built each time, so counts from a reused destination
                    ' never mix with the source counts. All five source lists must be set.
                    .TrackCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        '共通項目
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        intIndex = 0

                        '総カウント
                        .TotalCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied by index from 0 to Count - 1; an empty source list
                        ' leaves an empty destination list.
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        'COPYカウント
                        .CopyCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        'PRINTカウント
                        .PrintCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        'SCAN_FAXカウント
                        .ScanFaxCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        '用紙カウント
                        .TotalSizeCounterList = New V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                End If


                ' The V30 flag is translated by Common.CCommon.GetEditFlag rather than assigned
                ' directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the destination passed in, or the new object created above.
            Return dest
        End Function

        ''' <summary>
        ''' 部門設定をコンバートする
        ''' </summary>
        ''' <param name="objV23TrackSetting"></param>
        ''' <param name="objV20TrackSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal objV23TrackSetting As V30.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef objV20TrackSetting As V20.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As V20.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting


            ' The parameter is ByRef, so a caller passing a Nothing variable gets the new object
            ' in that variable too. The callers here pass Nothing directly and use only the return
            ' value.
            If objV20TrackSetting Is Nothing Then objV20TrackSetting = New V20.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' Plain values are copied field by field from the V30 setting onto the V23 setting.
            With objV20TrackSetting

                '部門設定
                .TrackID = objV23TrackSetting.TrackID
                .TrackType = objV23TrackSetting.TrackType
                .TrackName = objV23TrackSetting.TrackName
                .TrackInfo = objV23TrackSetting.TrackInfo

                'update start[A-003]
                'トラックパスワードの有効・無効を変換する処理を追加。
                .EnableTrackPassword = objV23TrackSetting.EnableTrackPassword
                .TrackPassword = objV23TrackSetting.TrackPassword
                'update end

                '共通設定
                With .TotalPrint
                    ' The nested With blocks write into TotalPrint, BwPrint, ColorPrint and
                    ' ColorSend of the destination, which are not created here. They must
                    ' therefore already exist on it, as must the matching parts of the source.
                    .Limit = objV23TrackSetting.TotalPrint.Limit
                    .IsLimitOn = objV23TrackSetting.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = objV23TrackSetting.BwPrint.IsLimitOn
                    .IsPrint = objV23TrackSetting.BwPrint.IsPrint
                    .Limit = objV23TrackSetting.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = objV23TrackSetting.ColorPrint.IsLimitOn
                    .IsPrint = objV23TrackSetting.ColorPrint.IsPrint
                    .Limit = objV23TrackSetting.ColorPrint.Limit
                End With

                With .ColorSend
                    ' Only IsSend is carried for colour sending; it has no limit fields.
                    .IsSend = objV23TrackSetting.ColorSend.IsSend
                End With

            End With

            Return objV20TrackSetting
        End Function

        ''' <summary>
        ''' カウンタ情報をつくる
        ''' </summary>
        ''' <param name="objV23TrackTypeCounter"></param>
        ''' <param name="objV20TrackTypeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal objV23TrackTypeCounter As V30.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef objV20TrackTypeCounter As V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                               As V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Creates the counter when none is given, then copies CounterType and Count. A ByRef
            ' Nothing variable receives the new object.
            If objV20TrackTypeCounter Is Nothing Then objV20TrackTypeCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            With objV20TrackTypeCounter
                .CounterType = objV23TrackTypeCounter.CounterType
                .Count = objV23TrackTypeCounter.Count
            End With

            Return objV20TrackTypeCounter

        End Function

        ''' <summary>
        ''' Sizeカウンタ情報をつくる
        ''' </summary>
        ''' <param name="objV23TrackSizeCounter"></param>
        ''' <param name="objV20TrackSizeCounter"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal objV23TrackSizeCounter As V30.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef objV20TrackSizeCounter As V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                               As V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Works like ConvertTypeCounter but copies SizeCode and Count. The source counter must
            ' not be Nothing.
            If objV20TrackSizeCounter Is Nothing Then objV20TrackSizeCounter = New V20.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            With objV20TrackSizeCounter
                .SizeCode = objV23TrackSizeCounter.SizeCode
                .Count = objV23TrackSizeCounter.Count
            End With

            Return objV20TrackSizeCounter

        End Function

    End Class

End Namespace
