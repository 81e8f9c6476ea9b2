' Converts V34 track records into their V40 counterparts; each record holds a track setting, an
' optional block of usage counters and an edit flag. CreateCollection builds a new V40 list.
' MoveCollection writes converted items into entries that already exist in a V40 list, choosing
' those entries by their edit flag. Both rely on ConvertItem, which hands the setting to
' ConvertTrackSetting, each counter to ConvertTypeCounter or ConvertSizeCounter, and the flag to
' CCommon.GetEditFlag. Every member is shared and keeps no state between calls.
Namespace V34toV40.UserAuth
Public Class CTrack

#Region "リスト⇒リスト"

    ''' <summary>
    ''' Converts every source item in enumeration order and appends the result, so the returned list
    ''' has the same count and order as sourceList. For a Nothing item, ConvertItem returns Nothing,
    ''' and that Nothing is what gets added.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim ret As New DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DataObjectV34.Device.UserAuth.CTrackInfo
        For Each sourceItem In sourceList
            ret.Add(ConvertItem(sourceItem, Nothing))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Overwrites existing destList entries in place instead of adding new ones, and returns how
    ''' many it wrote. The target slots are the entries from intStartIndex onward that are flagged
    ''' Appended or Modified, taken in index order; source items flagged Appended, Deleted or
    ''' Modified fill them one at a time. Example: destList flags from index 2 are Appended,
    ''' Registered, Modified, Deleted, which gives slots {2, 4}. Source flags Registered, Modified,
    ''' Deleted, Appended then put the Modified item into entry 2 and the Deleted item into entry 4,
    ''' stop at the Appended item, and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intCount As Integer = 0
        Dim intChangeIDList() As Integer = Nothing
        Dim intChangeFlag As Integer = 0
        With destList
            ' A start index beyond the last destination index skips all work and returns 0.
            If intStartIndex < .Count Then
                ' Only the indexes from intStartIndex to the end are scanned, so earlier entries
                ' are never written.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The slot array grows by one element per match, and ReDim Preserve
                            ' keeps the indexes already stored. intChangeFlag serves both as the
                            ' number of slots collected and as the next free array index.
                            ReDim Preserve intChangeIDList(intChangeFlag)
                            intChangeIDList(intChangeFlag) = i
                            intChangeFlag += 1
                    End Select
                Next
                ' When no destination entry matches, the source list is never read and 0 is
                ' returned.
                If intChangeFlag > 0 Then
                    Dim sourceItem As DataObjectV34.Device.UserAuth.CTrackInfo
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source items with any other flag, such as Registered, are passed
                            ' over and do not use up a slot.
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Leaving the loop once every slot is filled stops intChangeIDList
                                ' from being read past its end. Any further qualifying source
                                ' items are not written anywhere.
                                If intCount >= intChangeFlag Then Exit For
                                ' The return value is discarded because ConvertItem fills the
                                ' existing destination entry itself. That includes its EditFlag,
                                ' which becomes the source item's converted flag.
                                ConvertItem(sourceItem, .Item(intChangeIDList(intCount)))
                                intCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' intCount can be no larger than the number of slots collected, and no larger than the
        ' number of qualifying source items.
        Return intCount
    End Function

    '=========================================================================
    '機能　：１アイテムの変換
    '引数　：Dataobject.Device.UserAuth.CTrackInfo sourceItem
    '戻り値：Dataobject.Device.UserAuth.CTrackInfo
    '=========================================================================
    Public Shared Function ConvertItem(source As DataObjectV34.Device.UserAuth.CTrackInfo, dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.CTrackInfo
        End If
        With dest
            ' TrackSetting is always replaced by a newly built object, even when dest already had
            ' one. The source setting must not be Nothing, because ConvertTrackSetting reads its
            ' members without checking.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' If the source has no counter block, dest keeps whatever TrackCounter it already had;
            ' otherwise a new block replaces it.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV40.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    ' Each of the five counter lists is rebuilt from empty and filled in source
                    ' order, so three source counters give exactly three converted counters in the
                    ' same positions. The source lists must not be Nothing, since their Count is
                    ' read directly.
                    .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is set after the contents, so the item's edit state always comes from
            ' the source item and never from the old dest.
            .EditFlag = DataConvertV34.UnityToUnity.V34toV40.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

#Region "追加メンバー"

    ''' <summary>
    ''' Copies the scalar fields, then the fields of each nested limit group, onto the groups that
    ''' dest already holds. These groups are not created here, so dest must already contain them. If
    ''' dest is passed as Nothing, a new setting is created, and because dest is ByRef the caller's
    ''' variable then refers to it as well.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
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
            ' BoxNumberLimit has two on/limit pairs, IsLimitOn with Limit and LimitOn with
            ' LimitValue, and each pair is copied separately.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies the counter type and count onto dest, creating dest when it is Nothing; because dest
    ''' is ByRef, the caller's variable also receives that new object. ConvertItem always passes
    ''' Nothing, so each of its calls produces a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Works like ConvertTypeCounter but for size counters: the size code and count are copied, and
    ''' a Nothing dest is replaced by a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
