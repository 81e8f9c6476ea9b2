' Converts user-auth track records from the V5211 data objects into their V42 counterparts.
' CreateCollection builds a fresh V42 list by passing every source record through ConvertItem.
' MoveCollection instead writes converted records over existing V42 rows flagged Appended or
' Registered, starting from a given index. ConvertItem fills one V42 record, passing its settings
' to ConvertTrackSetting and its counter lists to ConvertTypeCounter and ConvertSizeCounter. Every
' method is Shared and keeps no state, and each Convert helper creates its destination when given
' Nothing and otherwise overwrites fields of the object passed in.
Namespace v5211toV42.UserAuth
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CTrackのConvertクラス
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CTrack


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 変換先CollectionCreate処理
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <returns>変換先List</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection

            Dim destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection = New DataObjectV42.Device.UserAuth.CTrackInfoCollection

            ' Each source item gets a new V42 record because Nothing is passed as the destination,
            ' and source order is kept. A Nothing source item adds a Nothing entry, since
            ' ConvertItem returns Nothing for it.
            For Each sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            ' An empty source gives an empty list, not Nothing.
            Return destList

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 変換先Collection編集処理
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <param name="destList">変換先List</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コレクション内容が変化した数</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            'コレクション内で対応可能な行を配列に格納
            Dim intMap() As Integer = Nothing
            ' intMapCount is both the number of usable rows found and the next free slot in
            ' intMap, which grows by one element per match through ReDim Preserve.
            Dim intMapCount As Integer = 0

            '次の格納インデックスの初期化
            Dim intIndex As Integer = 0

            ' The mapping and the update run only when intStartIndex is at most destList.Count - 1.
            ' Otherwise nothing changes and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then

                ' Only rows from intStartIndex to the end are scanned, and rows with any other
                ' EditFlag are never written to.
                For intLoopCounter As Integer = intStartIndex To destList.Count - 1
                    With destList(intLoopCounter)
                        Select Case .EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve intMap(intMapCount)
                                intMap(intMapCount) = intLoopCounter
                                intMapCount += 1
                            Case Else
                        End Select
                    End With
                Next

                '対応可能な行が存在すれば、コレクション追加・更新開始
                If intMapCount > 0 Then
                    ' Example: if rows 2, 3 and 4 are flagged Registered, some other flag, and
                    ' Appended, with intStartIndex 2, then intMap is {2, 4}. If three source items
                    ' qualify, the first two overwrite rows 2 and 4, and the third reaches the
                    ' Exit For, so 2 is returned.
                    For Each sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source items flagged Modified also qualify here, although only
                            ' Appended and Registered rows are targeted on the destination side.
                            ' Source items with other flags are skipped without using up a slot.
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intIndex >= intMapCount Then Exit For
                                ' The existing row object is filled in place, so ConvertItem's
                                ' return value is not needed. The row's EditFlag is replaced by
                                ' the converted source flag.
                                ConvertItem(sourceItem, destList(intMap(intIndex)))
                                intIndex += 1
                            Case Else
                        End Select
                    Next

                End If

            End If

            ' intIndex counts the records actually written, so it never exceeds intMapCount or the
            ' number of qualifying source items.
            Return intIndex

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TrackInfoItem変換処理
        ''' </summary>
        ''' <param name="source">変換元Class</param>
        ''' <param name="dest">変換先Class</param>
        ''' <returns>変換先Class</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any passed dest unchanged.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.CTrackInfo

            With dest
                ' TrackSetting is always replaced by a new object, because Nothing is passed,
                ' rather than updated inside the existing dest setting.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                ' had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV42.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intCounter As Integer = 0

                        ' Each of the five counter lists is rebuilt from scratch in source order,
                        ' so earlier dest entries are discarded. Each source list is read through
                        ' Count, so it must be set whenever TrackCounter is.
                        .TotalCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        ' The size list uses CSizeCounter and ConvertSizeCounter, unlike the four
                        ' type-counter lists above.
                        .TotalSizeCounterList = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next

                    End With
                End If


                ' The flag is mapped through Common.CCommon.GetEditFlag, because the V5211 and V42
                ' EditFlag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With


            ' Returning dest lets CreateCollection add a newly created record directly, while
            ' MoveCollection relies only on the in-place update.
            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TrackSetting変換処理
        ''' </summary>
        ''' <param name="source">変換元Class</param>
        ''' <param name="dest">変換先Class</param>
        ''' <returns>変換先Class</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) _
                                                   As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object in
            ' that variable as well as in the return value.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID

                .TrackType = source.TrackType

                .TrackName = source.TrackName

                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword

                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' ColorSend and BoxNumberLimit are written through on both sides, not created, so
                ' they must already exist on source and dest.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit


                    ' Print permissions come from the FunctionLimit strings, with copy and print
                    ' treated together. "All" in either is tested first, so EnableCopy2
                    ' "BlackOnly" with EnablePrint2 "All" allows both color and black-and-white
                    ' printing.
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        ' "BlackOnly" in either field, with neither being "All", allows only
                        ' black-and-white printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other value disables both, including Nothing, for which
                        ' String.Equals returns False. The comparison is case-sensitive, so "all"
                        ' does not match.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If


                    ' This overwrites the ColorSend.IsSend copied above, so its final value
                    ' depends only on whether fax sending or scanning is "All".
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TypeCounter変換処理
        ''' </summary>
        ''' <param name="source">変換元Class</param>
        ''' <param name="dest">変換先Class</param>
        ''' <returns>変換先Class</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            ' Only CounterType and Count are carried over, and any other fields of a passed dest
            ' keep their values.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType

                .Count = source.Count
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' SizeCounter変換処理
        ''' </summary>
        ''' <param name="source">変換元Class</param>
        ''' <param name="dest">変換先Class</param>
        ''' <returns>変換先Class</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

            ' As in ConvertTypeCounter, a passed dest is updated in place, and only SizeCode and
            ' Count are copied.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode

                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
