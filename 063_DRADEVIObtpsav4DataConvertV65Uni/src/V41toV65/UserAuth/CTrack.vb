' Converts track information for user authentication from the V41 data objects to the V65 data
' objects. CreateCollection builds a new V65 collection, while MoveCollection writes converted
' source items into existing destination slots whose edit flag is Appended or Registered. Both
' pass each item through ConvertItem, which hands the setting to ConvertTrackSetting and each
' counter list to ConvertTypeCounter or ConvertSizeCounter. Every helper creates its destination
' when given Nothing and otherwise overwrites fields of the object passed in. All methods are
' Shared, and no state is kept between calls.
Namespace V41toV65.UserAuth

    ''' <summary>
    ''' トラック情報クラスを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region " 公開関数 "

        ''' <summary>
        ''' トラック情報コレクションを新規作成する
        ''' </summary>
        ''' <param name="sourceList">変換前リスト</param>
        ''' <returns>対象クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) _
            As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            ' The result is a new collection, so the source collection is not changed and nothing
            ' is looked up in an existing V65 list.
            Dim returnList As DataObjectV65.Device.UserAuth.CTrackInfoCollection = New DataObjectV65.Device.UserAuth.CTrackInfoCollection()

            For Each trackInfoItem As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a new V65 item. A Nothing element
                ' yields Nothing from ConvertItem, and that value is passed to Add as it is.
                returnList.Add(CTrack.ConvertItem(trackInfoItem, Nothing))
            Next

            Return returnList

        End Function

        ''' <summary>
        ''' トラック情報コレクションの情報を移し変える
        ''' </summary>
        ''' <param name="sourceList">変換前リスト</param>
        ''' <param name="destList">変換後リスト</param>
        ''' <param name="intStartIndex">移し変え開始インデックス</param>
        ''' <returns>移し変え件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim ii As Integer

            ' Grows by one element per matching slot, so it holds destination positions in
            ' ascending order. destIndexCount is its length.
            Dim intIndexes() As Integer = Nothing
            Dim destIndexCount As Integer = 0

            Dim idx As Integer = 0

            With destList
                ' Slots are only scanned when the start index is within the list. For
                ' example, with 5 slots a start index of 5 moves nothing and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For ii = intStartIndex To .Count - 1
                        ' 登録以外の場合
                        If .Item(ii).EditFlag <> DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended _
                                AndAlso .Item(ii).EditFlag <> DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ' なにもしない
                            Continue For
                        End If
                        ' 配列拡張
                        ReDim Preserve intIndexes(destIndexCount)
                        ' Example: destination flags [Registered, Deleted, Appended, Modified,
                        ' Registered] with start index 1 collect positions [2, 4], so
                        ' destIndexCount becomes 2.
                        intIndexes(destIndexCount) = ii
                        destIndexCount = destIndexCount + 1
                    Next
                    ' With no eligible slot the source is not read at all and idx stays 0.
                    If destIndexCount > 0 Then
                        ' Each ADD, DATA or REVERT source item takes the next free slot in order.
                        ' Such items beyond the free slots are not written.
                        For Each trackInfoItem As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                            ' トラック情報がすべて登録として来る
                            Select Case trackInfoItem.EditFlag
                                ' Continuing the example, three source items with one of these
                                ' flags fill slot 2, then slot 4, and the third stops the loop
                                ' because idx reaches destIndexCount.
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' 変換
                                    If idx >= destIndexCount Then Exit For
                                    ' The slot object is updated in place, so destList keeps the
                                    ' same item references. Its edit flag becomes the converted
                                    ' source flag.
                                    CTrack.ConvertItem(trackInfoItem, .Item(intIndexes(idx)))
                                    idx = idx + 1
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' なにもしない
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count is the number of source items written, which is at most the number of
            ' eligible slots. It is 0 when the start index is past the end or nothing matched.
            Return idx

        End Function

#End Region

#Region " XxYV1からXxYV2に変換する関数 "

        ''' <summary>
        ''' XxYV1からXxYV2に変換する関数
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks>変換先がnothingの場合は生成する</remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo) _
                As DataObjectV65.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given destination untouched.
            If source Is Nothing Then
                ConvertItem = Nothing

                Exit Function
            End If

            ' When a destination is given, as MoveCollection does, its fields are overwritten and
            ' the same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CTrackInfo()
            End If

            ' カウンタインデックス
            Dim ii As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so the
                ' destination's old setting object is replaced rather than reused.
                ' source.TrackSetting must not be Nothing, because ConvertTrackSetting reads its
                ' members without a check.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, the destination's TrackCounter is left as it
                ' was. In MoveCollection the slot therefore keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ii = 0
                        ' Each counter list is replaced by a new collection, so counters already
                        ' in the destination are dropped rather than merged. Each source list must
                        ' be non-Nothing, because its Count is read directly.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(ii), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(ii), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(ii), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(ii), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count. The other four lists hold type counters.
                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(ii), Nothing))
                        Next
                    End With
                End If
                ' The V41 and V65 edit flags are separate enums, so the value is mapped through
                ' the shared helper instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ConvertItem = dest

        End Function

        ''' <summary>
        ''' Copies a V41 track setting into a V65 one and derives the V65 function limits from the
        ''' V41 print and send flags. dest is ByRef, so a setting created here is also stored in the
        ''' caller's variable. source and its sub-objects are read without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) _
                As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' Only the fields that exist on both sides are copied. The BwPrint and ColorPrint
                ' IsPrint values are copied and also used again below to choose the function
                ' limits.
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' Colour printing decides first: if colour printing is allowed, copy and print are
                ' "All" whatever the black-and-white flag is. If only black-and-white printing is
                ' allowed they are "BlackOnly", and if neither is allowed they are "Off". Example:
                ' ColorPrint.IsPrint True with BwPrint.IsPrint False gives "All".
                With .FunctionLimit
                    'COPYとPRINTを設定
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    'SENDとSCANを設定
                    If source.ColorSend.IsSend = True Then
                        ' Send and scan follow only ColorSend.IsSend: True gives "All" and False
                        ' gives "BlackOnly". These two limits are not set to "Off" by any branch.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' The custom patterns have no V41 source, so both are disabled on every
                ' conversion.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one type counter. A new counter is created and stored in the caller's ByRef
        ''' variable when dest is Nothing. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' The count value is copied as it is, without any scaling or reset, so totals
                ' carry over unchanged.
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter but for size counters. It copies the size code
        ''' and its count into a new or given destination.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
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
