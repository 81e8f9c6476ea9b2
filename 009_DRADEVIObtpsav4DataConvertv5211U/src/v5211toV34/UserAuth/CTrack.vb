' Converts track account records from the V5211 data object model into the V34 model.
' CreateCollection builds a new destination list by converting every source item. MoveCollection
' instead overwrites existing destination entries that are flagged Modified or Deleted, pairing
' them in order with edited source items. ConvertItem copies one record and hands its settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Passing
' Nothing as a destination makes a converter allocate a new object, while passing an existing one
' fills it in place.
Namespace v5211toV34.UserAuth

Public Class CTrack

Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DataObjectV34.Device.UserAuth.CTrackInfoCollection

    Dim destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection = New DataObjectV34.Device.UserAuth.CTrackInfoCollection()
    For Each sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
        ' A Nothing source item converts to Nothing and is still added, so destList always has as
        ' many entries as sourceList.
        destList.Add(ConvertItem(sourceItem, Nothing))
    Next

    Return destList

End Function

''' <summary>
''' Returns how many destination slots were overwritten, which is 0 when intStartIndex is not below
''' Count or when no slot is flagged Modified or Deleted.
''' </summary>
Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

    Dim i As Integer
    Dim intEditCount As Integer
    Dim intIndex() As Integer

    intEditCount = 0

    Dim intCurrent As Integer = 0

    With destList

        ' Slots are collected only when intStartIndex is below Count. With Count 5, a
        ' start of 4 is scanned but a start of 5 is not.
        If intStartIndex < .Count() Then
            ' destList 内に,修正q Or 削除r 　のがあれば,
            ' IntIndex()＝それらの配列場所を入れる配列       ※intEditCount＝データ数
            For i = intStartIndex To .Count() - 1
                ' Slot positions are gathered in ascending order, and intIndex grows by one
                ' element per match. For example, with Count 5, start 1 and Modified flags at 2
                ' and 4, intIndex becomes {2, 4} and intEditCount becomes 2.
                Select Case .Item(i).EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ReDim Preserve intIndex(intEditCount)
                        intIndex(intEditCount) = i
                        intEditCount += 1
                    Case Else
                End Select
            Next

            ' intIndex is only allocated once a slot is found, so this guard keeps the code from
            ' indexing an unallocated array.
            If intEditCount > 0 Then
                For Each sourceItem As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Source items fill the slots strictly by order. With three Appended
                            ' source items and two slots, the first two overwrite slots 2 and 4,
                            ' the third is skipped, and the function returns 2.
                            If intCurrent >= intEditCount Then Exit For
                            ' The returned object is ignored because ConvertItem writes straight
                            ' into the existing destination item.
                            ConvertItem(sourceItem, .Item(intIndex(intCurrent)))
                            intCurrent = intCurrent + 1

                        ' Registered and unflagged source items take up no slot.
                        Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' 何もしない

                        Case Else
                            ' 上記以外(Nullの場合を含む)なら、何もしない
                    End Select
                Next

            End If
        End If

    End With

    Return intCurrent

End Function

''' <summary>
''' Returns Nothing for a Nothing source. When dest is given it is updated and returned, which is
''' how MoveCollection reuses its slots.
''' </summary>
Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo

    Dim i As Integer

    If source Is Nothing Then
        Return Nothing
    End If

    If dest Is Nothing Then dest = New DataObjectV34.Device.UserAuth.CTrackInfo

    With dest
        ' Nothing is passed, so a new settings object always replaces the one dest already held.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

        ' When the source has no counter, dest.TrackCounter is not touched, so a reused dest keeps
        ' its earlier counter.
        If Not (source.TrackCounter Is Nothing) Then
            .TrackCounter = New DataObjectV34.Device.UserAuth.Parameter.CTrackCounter

            With .TrackCounter
                .TrackID = source.TrackCounter.TrackID
                .TrackType = source.TrackCounter.TrackType
                i = 0
                ' Each list is rebuilt empty before copying, so a reused dest never mixes old and
                ' new entries.
                .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                    .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                Next

                .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                    .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                Next

                .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                    .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                Next

                .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                    .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                Next

                .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                    .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                Next
            End With
        End If

        ' The two models use different EditFlag enum types, so the value is mapped through
        ' GetEditFlag.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With

    Return dest

End Function

''' <summary>
''' source and its ColorSend, BoxNumberLimit and FunctionLimit members are read with no null check,
''' so they must all be set.
''' </summary>
Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, _
    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

    If (dest Is Nothing) Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTrackSetting

    With dest
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword
        With .ColorSend
            ' The value copied here is later overwritten by the FunctionLimit check below.
            .IsSend = source.ColorSend.IsSend
        End With
        With .BoxNumberLimit
            .IsLimitOn = source.BoxNumberLimit.IsLimitOn
            .Limit = source.BoxNumberLimit.Limit
            .LimitOn = source.BoxNumberLimit.LimitOn
            .LimitValue = source.BoxNumberLimit.LimitValue
        End With
        With source.FunctionLimit
            ' "All" is tested first, so EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives
            ' colour and black-and-white printing. Only "BlackOnly" with no "All" gives
            ' black-and-white only, and any other value, including Nothing, gives neither.
            ' "All".Equals(Nothing) returns False rather than throwing.
            If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If
            ' Colour sending is allowed only when fax send or scan is "All". "BlackOnly" here
            ' counts as not allowed.
            If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With
    End With

    Return dest

End Function

''' <summary>
''' dest is ByRef, so a caller passing a Nothing variable receives the newly allocated counter in
''' that variable as well as in the return value.
''' </summary>
Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

    If (dest Is Nothing) Then dest = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounter

    With dest
        .CounterType = source.CounterType
        .Count = source.Count
    End With

    Return dest

End Function

''' <summary>
''' Works the same way as ConvertTypeCounter, but for size-keyed counts.
''' </summary>
Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

    If (dest Is Nothing) Then dest = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounter

    With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
    End With

    Return dest

End Function
End Class

End Namespace
