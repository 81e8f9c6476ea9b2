' Converts V3.0 user-auth track data (settings, counters and edit flags) into the V5.5 object
' model. CreateCollection builds a new destination list by running ConvertItem on every source
' entry. MoveCollection instead overwrites existing destination entries flagged Modified or
' Deleted, pairing them in order with source entries flagged Registered, Modified or Deleted.
' ConvertItem hands the setting block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every method is Shared and no state is kept between
' calls.
Imports DRADEVIO.BT.PSA.V3.DataObjectV30
Imports DRADEVIO.BT.PSA.V4.DataObjectV55
Imports DRADEVIO.BT.PSA.V4.DataConvertV55.UnityToUnity.V30toV55.Common

Namespace V30toV55.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Trackコレクションを生成する。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>Trackコレクションの</remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) _
             As V4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

            ' A new collection is built on every call, so entries keep the source order and an
            ' empty source yields an empty result.
            Dim destTrack As New V4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

            ' Passing Nothing as dest makes ConvertItem create each V5.5 item, and a Nothing
            ' source entry adds Nothing to the result.
            For Each tmpTrack As V3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList

                ' Trackを生成する
                destTrack.Add(ConvertItem(tmpTrack, Nothing))

            Next

            Return destTrack

        End Function

        ''' <summary>
        ''' 順にスキャンしていて、addOrEditMember==Addの行で
        ''' Trackアイテムが見つかった時の処理
        ''' </summary>
        ''' <param name="sourceList">変換元のTrackコレクション</param>
        ''' <param name="destList">変換先のTrackコレクション</param>
        ''' <param name="intStartIndex">追加行の開始index</param>
        ''' <returns>変換後の変換元idx</returns>
        ''' <remarks>増分同期を行う場合に対象となるTrackアイテムの
        ''' インデックス付きリストを作成する</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As V4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' intSearchArray collects destList indices to overwrite, intSearchArrayIdx counts
            ' them, and intConvSourceIdx counts the slots filled so far and becomes the return
            ' value.
            Dim i As Integer
            Dim intSearchArray() As Integer = Nothing
            Dim intSearchArrayIdx As Integer = 0
            Dim intConvSourceIdx As Integer = 0

            ' Only entries from intStartIndex to the end of destList are scanned, and nothing is
            ' converted unless intStartIndex is at or below the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' 変換先のコレクションを走査する
                For i = intStartIndex To destList.Count - 1
                    ' Only destination entries marked Modified or Deleted become slots, and any
                    ' other flag is skipped.
                    Select Case destList.Item(i).EditFlag
                        Case V4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                V4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' 変換先の編集フラグがUpdateまたはDeleteの場合にインデックスをスタックする
                    ReDim Preserve intSearchArray(intSearchArrayIdx)
                    intSearchArray(intSearchArrayIdx) = i
                    intSearchArrayIdx = intSearchArrayIdx + 1
                Next

                ' With no slots collected, sourceList is never read and 0 is returned.
                If intSearchArrayIdx > 0 Then
                    ' スタックされた配列数分走査する
                    For Each tmpObj As V3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
                        ' Source entries with any other flag are skipped without using up a slot.
                        Select Case tmpObj.EditFlag
                            Case V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every slot is filled, leaving any further qualifying
                                ' source entries unconverted; the return value lets the caller see
                                ' how many were used.
                                If intConvSourceIdx >= intSearchArrayIdx Then
                                    Exit For
                                End If
                                ' Because dest is not Nothing, ConvertItem writes into the
                                ' existing destination object in place, so its return value is not
                                ' needed; with slots {2, 4} and source flags Registered, other,
                                ' Modified, Deleted, the first goes to item 2, the third to item
                                ' 4, and the fourth hits the exit with 2 returned.
                                ConvertItem(tmpObj, destList.Item(intSearchArray(intConvSourceIdx)))
                                intConvSourceIdx = intConvSourceIdx + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
            ' Returns the number of source entries converted, which is 0 when intStartIndex is
            ' past the end or no slot was found.
            Return intConvSourceIdx
        End Function

        ''' <summary>
        ''' Trackオブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>Trackオブジェクトを変換する。</remarks>
        Public Shared Function ConvertItem( _
            ByVal source As V3.DataObjectV30.Device.UserAuth.CTrackInfo, _
            ByVal dest As V4.DataObjectV55.Device.UserAuth.CTrackInfo) _
            As V4.DataObjectV55.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any passed dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a newly created object reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New V4.DataObjectV55.Device.UserAuth.CTrackInfo
            End If


            Dim index As Integer

            With dest
                ' Passing Nothing always creates a new TrackSetting, replacing any setting a
                ' reused dest already held; source.TrackSetting must not be Nothing, because its
                ' fields are read.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's TrackCounter is not touched,
                ' so a reused dest keeps its old counters.
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter object is built, which discards any counter lists the
                    ' destination held before.
                    .TrackCounter = New V4.DataObjectV55.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each list is rebuilt from scratch; an empty source list gives Count - 1
                        ' = -1, so the loop is skipped and an empty list remains. The source lists
                        ' themselves must not be Nothing.
                        .TotalCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Size counters carry a size code instead of a counter type, so they use
                        ' ConvertSizeCounter.
                        .TotalSizeCounterList = New V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With

                End If

                ' The edit flag is translated from the V3.0 enum by CCommon.GetEditFlag rather
                ' than copied, because the two versions use separate enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' TrackSettingオブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>TrackSettingオブジェクトを変換する。</remarks>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting) _
                As V4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

            ' 宛先なしなら生成する
            If dest Is Nothing Then
                ' dest is ByRef, so the caller's variable also receives the new object.
                dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' Values are written into sub-objects already present on dest; none of them are
                ' created here.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' ※カラーモノクロの印刷制限については、
                ' 　複合機在りきで設定された項目の為、
                ' 　パラメータは複合機の内容をそのまま反映する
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

                ' BoxNumberLimitの変換
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' Color printing allowed gives All whether or not black-and-white is allowed,
                    ' black-and-white alone gives BlackOnly, and neither gives Off, applied alike
                    ' to copy, print-send and print.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan and fax sending are never set to Off; without color sending they drop
                    ' to BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' CopyCustomPatternは利用できない
                With .CopyCustomPattern
                    ' Custom patterns are always turned off whatever the source held, since the
                    ' V3.0 setting is not read here.
                    .IsEnable = False
                End With

                ' ScanCustomPatternは利用できない
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            ConvertTrackSetting = dest

        End Function

        ''' <summary>
        ''' TypeCounterオブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>TypeCounterオブジェクトを変換する。</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter _
                                            ) As V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            ' dest is ByRef, so a newly created counter is also handed back through the argument
            ' as well as the return value.
            If dest Is Nothing Then
                dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the type and count are carried over, field for field.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ConvertTypeCounter = dest

        End Function

        ''' <summary>
        ''' SizeCounterオブジェクトを変換する。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>SizeCounterオブジェクトを変換する。</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter _
                                            ) As V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Only the size code and count are carried over, field for field.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest

        End Function

    End Class

End Namespace
