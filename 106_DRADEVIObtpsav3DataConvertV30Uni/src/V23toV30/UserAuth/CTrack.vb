' Converts user-authentication track records from V23 data objects to their V30 counterparts.
' CreateCollection builds a new V30 collection by running each V23 entry through ConvertItem.
' MoveCollection instead writes edited V23 entries over edited slots of an existing V30
' collection. ConvertItem is the shared per-record step: it hands the setting block to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. All six
' methods are Shared and keep no state between calls, so they can be called in any order.
Imports v3UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports v2UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports v3Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports v2Common = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports common = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common.CCommon

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions and stores nothing on the class, so each call works
    ''' only on the objects passed in.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' データコレクション生成メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元のV23 データオブジェクト</param>
        ''' <returns>変換先のV30 データオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2UserAuth.CTrackInfoCollection) As v3UserAuth.CTrackInfoCollection
            ' One V30 entry is added per source entry, in source order, and each is a new object
            ' because ConvertItem receives Nothing as dest.
            Dim trackList As New v3UserAuth.CTrackInfoCollection
            For Each track As v2UserAuth.CTrackInfo In sourceList
                ' A Nothing source entry makes ConvertItem return Nothing, and that Nothing is
                ' what gets passed to Add.
                trackList.Add(ConvertItem(track, Nothing))
            Next
            Return trackList
        End Function

        ''' <summary>
        ''' データコレクション上書きメソッド
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <returns>編集フラグが設定されていないデータ数（処理件数）</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2UserAuth.CTrackInfoCollection, _
                ByRef destList As v3UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Grows by one element per edited destination entry found from intStartIndex on. It
            ' stays Nothing when none is found, and the check on the count before use keeps it
            ' from being indexed in that case.
            Dim intEditFlaggedSettingIndicies() As Integer = Nothing
            Dim intEdditFlaggedSettingIndex As Integer = 0
            ' Counts the source entries already written and is also the return value, so it equals
            ' the number of destination entries overwritten.
            Dim intListIndex As Integer = 0
            With destList
                ' Nothing is overwritten and 0 is returned unless intStartIndex is at or below
                ' Count - 1, so a start at the last index still reaches that entry.
                If intStartIndex <= .Count - 1 Then
                    'IndexがV30のCountNo以下である場合

                    For i = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination entries become slots, and any
                        ' other flag skips the index. Example: with intStartIndex 2 and
                        ' destination flags Modified, none, Appended, none, Modified at indices 0
                        ' to 4, the slots are 2 and 4, and index 0 is ignored because it lies
                        ' before the start.
                        Select Case .Item(i).EditFlag
                            Case v3Common.CEnumDefine.EEditFlag.Appended, v3Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        '編集フラグが設定されているもの=更新対象がある場合
                        'index情報として追加します。
                        ReDim Preserve intEditFlaggedSettingIndicies(intEdditFlaggedSettingIndex)    '領域の確保と領域サイズのリサイズ
                        intEditFlaggedSettingIndicies(intEdditFlaggedSettingIndex) = i  '要素追加
                        intEdditFlaggedSettingIndex += 1
                    Next i

                    If intEdditFlaggedSettingIndex > 0 Then
                        For Each track As v2UserAuth.CTrackInfo In sourceList
                            ' DELETE is accepted here as well, so a deleted source entry also uses
                            ' up a slot. The n-th flagged source entry overwrites the n-th slot:
                            ' with slots at indices 3 and 7, the first flagged source entry goes
                            ' to 3 and the second to 7. Flagged entries beyond the slots are not
                            ' moved.
                            Select Case track.EditFlag
                                Case v2Common.CEnumDefine.EEditFlag.Appended, v2Common.CEnumDefine.EEditFlag.Modified, v2Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every slot is used. Continuing the example,
                                    ' source flags Modified, none, Deleted, Appended put the first
                                    ' entry into slot 2, skip the second, and put the third into
                                    ' slot 4; the fourth then ends the loop, so 2 is returned.
                                    If intListIndex >= intEdditFlaggedSettingIndex Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed. The slot gets a new
                                    ' TrackSetting, and a new TrackCounter when the source has
                                    ' one, and its EditFlag is taken from the source entry.
                                    ConvertItem(track, .Item(intEditFlaggedSettingIndicies(intListIndex)))
                                    intListIndex += 1
                            End Select
                        Next
                    End If
                End If

            End With
            ' Returns how many destination entries were overwritten. This is 0 when intStartIndex
            ' is past the end, when no slot exists, or when no source entry is flagged.
            Return intListIndex
        End Function

        ''' <summary>
        ''' データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のV23 データオブジェクト</param>
        ''' <param name="dest">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(v30)</returns>
        Public Shared Function ConvertItem(ByVal source As v2UserAuth.CTrackInfo, ByVal dest As v3UserAuth.CTrackInfo) As v3UserAuth.CTrackInfo
            ' A Nothing source gives Nothing back and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If


            ' With no dest a new V30 record is built; otherwise the given record is updated in
            ' place and the same reference is returned.
            If dest Is Nothing Then
                dest = New v3UserAuth.CTrackInfo()
            End If

            With dest

                ' Passing Nothing means a new setting object is always created and assigned,
                ' replacing whatever TrackSetting dest held instead of updating it.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                'V23にはCTrackCounterは必ず存在するが、オリジナルデータの状態でNULL
                '（非参照状態）だったデータでも空インスタンスを生成してしまっているので
                'NULCHECKを行う
                If Not source.TrackCounter Is Nothing Then
                    ' The counter object and all five of its lists are created new, so converting
                    ' into an existing dest never appends to its old counter lists. When the
                    ' source has no counter, dest keeps its current TrackCounter.
                    .TrackCounter = New v3UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intNo As Integer = 0
                        'トータルカウント
                        .TotalCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is copied entry by entry in index order, and an empty source
                        ' list yields an empty new V30 list.
                        For intNo = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intNo), Nothing))
                        Next
                        'コピーカウント
                        .CopyCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intNo), Nothing))
                        Next
                        'プリントカウント
                        .PrintCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intNo), Nothing))
                        Next
                        'スキャンファックスカウント
                        .ScanFaxCounterList = New v3UserAuth.Parameter.CTypeCounterCollection()
                        For intNo = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intNo), Nothing))
                        Next
                        'サイズトータルカウント
                        .TotalSizeCounterList = New v3UserAuth.Parameter.CSizeCounterCollection()
                        For intNo = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intNo), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through Common.CCommon.GetEditFlag rather than assigned,
                ' because the V23 and V30 EEditFlag enumerations are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' トラック設定データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のV23 データオブジェクト</param>
        ''' <param name="dest">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v2UserAuth.Parameter.CTrackSetting, _
                      ByRef dest As v3UserAuth.Parameter.CTrackSetting) As v3UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller variable passed in as Nothing is set to the new
            ' object, which is also returned.
            If dest Is Nothing Then
                dest = New v3UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID   '必須項目（キー）
                .TrackType = source.TrackType   '必須項目（キー）
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                '暗証番号関連
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'トータルプリント制限
                With .TotalPrint
                    ' The limit blocks are written into sub-objects that dest already holds, so
                    ' the code relies on dest having TotalPrint, BwPrint, ColorPrint and ColorSend
                    ' objects, and the source having the matching ones. Only the listed fields are
                    ' copied.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロプリント制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラープリント制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' トラックカウント データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のV23 データオブジェクト</param>
        ''' <param name="dest">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v2UserAuth.Parameter.CTypeCounter, _
                      ByRef dest As v3UserAuth.Parameter.CTypeCounter) As v3UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count into dest, creating dest when it is Nothing.
            ' ConvertItem always passes Nothing, so every counter entry becomes a new object.
            If dest Is Nothing Then
                dest = New v3UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウント データオブジェクト単体の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のV23 データオブジェクト</param>
        ''' <param name="dest">変換先のV30 データオブジェクト</param>
        ''' <returns>変換結果のデータオブジェクト(V30)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v2UserAuth.Parameter.CSizeCounter, _
                      ByRef dest As v3UserAuth.Parameter.CSizeCounter) As v3UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern with SizeCode in place of CounterType, so each
            ' TotalSizeCounterList entry becomes a new V30 size counter.
            If dest Is Nothing Then
                dest = New v3UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
