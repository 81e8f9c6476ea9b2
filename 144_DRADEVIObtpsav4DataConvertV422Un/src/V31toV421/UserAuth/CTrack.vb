' Copies user-auth track data from the object model aliased Ver31 into the one aliased Ver421.
' CreateCollection builds a new destination list by calling ConvertItem with no target for each
' source entry. MoveCollection reuses destination entries whose EditFlag is 2 or 4 and overwrites
' them, in order, with source entries whose EditFlag is 0, 1 or 3. ConvertItem hands the nested
' setting and counter objects to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter,
' each of which creates its target when given Nothing. EditFlag is mapped through GetEditFlag from
' the imported CCommon module.
Imports Ver31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports Ver421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV421.Common.CCommon

Namespace V31toV421.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no instance state, so callers use it without creating an
    ''' instance.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Collectionを生成する（内部で各Itemも生成される）
        ''' </summary>
        ''' <param name="sourceList">変換元の情報</param>
        ''' <returns>設定情報</returns>
        ''' <remarks>
        ''' 変換元のCollectionから変換先のCollection、Item変換
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As Ver31.Device.UserAuth.CTrackInfoCollection) As Ver421.Device.UserAuth.CTrackInfoCollection
            ' An empty source gives an empty collection. A Nothing entry in sourceList makes
            ' ConvertItem return Nothing, and that result is passed to Add as is.
            Dim returnList = New Ver421.Device.UserAuth.CTrackInfoCollection
            For Each ver3Collection As Ver31.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a new item, so each
                ' source entry gets its own destination object.
                returnList.Add(ConvertItem(ver3Collection, Nothing))
            Next
            Return returnList
        End Function

        ''' <summary>
        ''' DataSet用Collection移送Function
        ''' </summary>
        ''' <param name="sourceList">DataSetからのCollection</param>
        ''' <param name="destList">設定元Collection</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Ver31.Device.UserAuth.CTrackInfoCollection, _
          ByRef destList As Ver421.Device.UserAuth.CTrackInfoCollection, _
          ByVal intStartIndex As Int32) As Int32
            ' MoveCnt only copies MoveListCnt for the return. EditCollectionLine holds destination
            ' indices that may be overwritten and stays unallocated until the first match.
            Dim MoveCnt As Int32
            Dim EditCollectionLine As Int32()
            Dim EditTargetCnt As Int32
            Dim MoveListCnt As Int32

            EditTargetCnt = 0
            MoveListCnt = 0

            ' destList is never reassigned here; its items are changed in place through
            ' ConvertItem.
            With destList
                ' Nothing is moved unless intStartIndex is at most the last index; with 5 items a
                ' start of 3 scans items 3 and 4, while a start of 4 scans item 4 only.
                If intStartIndex <= .Count - 1 Then
                    For i As Int32 = intStartIndex To .Count - 1
                        ' Only flags 2 and 4 mark reusable slots, and their indices are collected
                        ' in ascending order. For example, flags 0, 2, 1, 4 scanned from start 0
                        ' give EditCollectionLine = {1, 3}.
                        Select Case CType(.Item(i), Ver421.Device.UserAuth.CTrackInfo).EditFlag
                            Case 2, 4
                                ' ReDim Preserve grows the array by one element per match and
                                ' keeps the indices already stored.
                                ReDim Preserve EditCollectionLine(EditTargetCnt)
                                EditCollectionLine(EditTargetCnt) = i
                                EditTargetCnt = EditTargetCnt + 1
                        End Select
                    Next
                    ' This check stops the code from reading EditCollectionLine while it is still
                    ' unallocated.
                    If EditTargetCnt > 0 Then
                        For Each ver3Collection As Ver31.Device.UserAuth.CTrackInfo In sourceList
                            ' Source entries flagged 0, 1 or 3 are moved; entries with any other
                            ' flag are skipped.
                            Select Case ver3Collection.EditFlag
                                Case 0, 1, 3
                                    ' Once every slot is filled, later qualifying source entries
                                    ' are ignored. With slots {1, 3} and three source entries
                                    ' flagged 0, 1 and 3, the first two overwrite destination
                                    ' items 1 and 3, the third is dropped, and the function
                                    ' returns 2.
                                    If MoveListCnt < EditTargetCnt Then
                                        ' The existing destination object is written in place, so
                                        ' ConvertItem's return value is not needed.
                                        ConvertItem(ver3Collection, .Item(EditCollectionLine(MoveListCnt)))
                                        MoveListCnt = MoveListCnt + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of overwritten items, which is never more than the number of 2/4
            ' slots found.
            MoveCnt = MoveListCnt
            Return MoveCnt
        End Function


        ''' <summary>
        ''' Itemを生成する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>設定情報</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As Ver31.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As Ver421.Device.UserAuth.CTrackInfo _
                                            ) As Ver421.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New Ver421.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a new object, because Nothing is passed as
                ' the target. ConvertTrackSetting reads source fields without a null check, so
                ' source.TrackSetting must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest keeps whatever TrackCounter it already had. For
                ' items reused by MoveCollection, this means the old counters stay.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New Ver421.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Int32 = 0
                        ' Each of the five counter lists is rebuilt from empty in source order.
                        ' The matching source lists are read without null checks.
                        .TotalCounterList = New Ver421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New Ver421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New Ver421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New Ver421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New Ver421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The flag is mapped through GetEditFlag instead of being copied directly.
                .EditFlag = GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' TrackSetting変換Function
        ''' </summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換項目</param>
        ''' <returns>変換先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As Ver31.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As Ver421.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As Ver421.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller variable holding Nothing also receives the new
            ' object.
            If dest Is Nothing Then
                dest = New Ver421.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                'ID
                .TrackID = source.TrackID
                'Type
                .TrackType = source.TrackType
                '名称
                .TrackName = source.TrackName
                '情報
                .TrackInfo = source.TrackInfo
                'パスワード使用可否
                .EnableTrackPassword = source.EnableTrackPassword
                'パスワード
                .TrackPassword = source.TrackPassword

                ' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit are written into
                ' but not created here, so they must already exist on the destination object. The
                ' same holds for the matching source members.
                With .TotalPrint
                    '制限値
                    .Limit = source.TotalPrint.Limit
                    '制限使用可否
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    '制限使用可否
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    'モノクロ印刷可否
                    .IsPrint = source.BwPrint.IsPrint
                    '制限値
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    '制限使用可否
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    'カラー印刷可否
                    .IsPrint = source.ColorPrint.IsPrint
                    '制限値
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    'カラー送信
                    .IsSend = source.ColorSend.IsSend
                End With
                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are two separate sets
                ' of fields, and both are copied.
                With .BoxNumberLimit
                    '制限使用可否
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    '制限値
                    .Limit = source.BoxNumberLimit.Limit
                    'BOX登録
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    '保存可能数
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' TypeCounter変換Function
        ''' </summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換項目</param>
        ''' <returns>変換先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As Ver31.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As Ver421.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As Ver421.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a Nothing argument is replaced by the new counter both here
            ' and in the caller's variable.
            If dest Is Nothing Then
                dest = New Ver421.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                'カウンタ種別
                .CounterType = source.CounterType
                'カウント数
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter変換Function
        ''' </summary>
        ''' <param name="source">変換元項目</param>
        ''' <param name="dest">変換項目</param>
        ''' <returns>変換先項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As Ver31.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As Ver421.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As Ver421.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same create-if-Nothing rule as ConvertTypeCounter, and source is
            ' read without a null check.
            If dest Is Nothing Then
                dest = New Ver421.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                'サイズコード
                .SizeCode = source.SizeCode
                'カウント数
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
