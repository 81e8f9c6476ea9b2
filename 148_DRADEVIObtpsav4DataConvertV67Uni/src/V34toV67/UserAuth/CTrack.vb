' Converts user-authentication track records from the V34 data objects into the matching V67
' objects. CreateCollection builds a new V67 list, while MoveCollection writes over existing V67
' entries flagged Appended or Modified, in list order. Both pass each record to ConvertItem, which
' copies the settings through ConvertTrackSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. The methods keep no shared state: each fills the
' destination it is given, or creates one when given Nothing.
Imports CNV3401 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports CNV3402 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports CNV6701 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports CNV6702 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth

Namespace V34toV67.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The result has one entry per source item, in source order, and a Nothing item adds
        ''' Nothing because ConvertItem returns Nothing for it; sourceList itself must not be
        ''' Nothing, since For Each reads it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CNV3402.CTrackInfoCollection) As CNV6702.CTrackInfoCollection
            Dim destList As New CNV6702.CTrackInfoCollection

            For Each itemSource As CNV3402.CTrackInfo In sourceList
                destList.Add(ConvertItem(itemSource, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten in place. Example: destination
        ''' flags from intStartIndex 1 are Appended at 1, another flag at 2 and Modified at 3, so
        ''' the slots are 1 and 3. Source items flagged Registered, other, Modified and Appended
        ''' then fill slot 1 with the first and slot 3 with the third. The fourth stops the loop,
        ''' and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CNV3402.CTrackInfoCollection, ByRef destList As CNV6702.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            Dim intCnt As Integer

            ' Holds, in ascending order, the destination indices that may be overwritten; it stays
            ' Nothing when none are found.
            Dim intIndex As Integer() = Nothing
            Dim intEditCount As Integer = 0

            ' Both the position of the next free slot in intIndex and the count returned to the
            ' caller.
            Dim intDestCount As Integer = 0

            Dim targetDestList As CNV6702.CTrackInfoCollection
            Dim itemSource As CNV3402.CTrackInfo

            '移し変え先でEditFlagが"Edit","Add"用防御ネット
            targetDestList = destList
            ' Slots are collected only when the start index is not past the last index of the
            ' destination list. Otherwise nothing is converted and 0 is returned.
            If intStartIndex <= targetDestList.Count - 1 Then
                For intCnt = intStartIndex To targetDestList.Count - 1
                    Select Case targetDestList(intCnt).EditFlag
                        Case CNV6701.CEnumDefine.EEditFlag.Appended, CNV6701.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve sets the upper bound, so the array grows by one
                            ' element for each flagged entry and keeps the earlier indices.
                            ReDim Preserve intIndex(intEditCount)
                            intIndex(intEditCount) = intCnt
                            intEditCount += 1
                        Case Else
                            '処理なし
                    End Select
                Next

                ' When no destination entry qualifies, sourceList is never read and 0 is returned.
                If intEditCount > 0 Then

                    For Each itemSource In sourceList
                        Select Case itemSource.EditFlag
                            ' Registered source items are also moved, although only Appended or
                            ' Modified destination entries are chosen as slots.
                            Case CNV3401.CEnumDefine.EEditFlag.Appended, CNV3401.CEnumDefine.EEditFlag.Modified, CNV3401.CEnumDefine.EEditFlag.Registered
                                ' Tested before converting, so source items beyond the number of
                                ' free slots are dropped and not appended.
                                If intDestCount >= intEditCount Then Exit For
                                ' The existing destination object is filled in place and the
                                ' return value is not needed. Its TrackSetting is still replaced
                                ' by a new object.
                                ConvertItem(itemSource, targetDestList(intIndex(intDestCount)))
                                intDestCount += 1
                            Case Else
                                '処理なし
                        End Select
                    Next

                End If

            End If

            targetDestList = Nothing

            Return intDestCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source and otherwise the filled dest, which is a new
        ''' object when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CNV3402.CTrackInfo, ByVal dest As CNV6702.CTrackInfo) As CNV6702.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CNV6702.CTrackInfo

            Dim cnt As Integer

            With dest
                ' Nothing is passed, so a new settings object is built even when dest already had
                ' one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source counter, dest keeps whatever TrackCounter it already held, so a
                ' reused destination keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New CNV6702.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        cnt = 0
                        ' Every counter list is a new collection copied element by element. Each
                        ' source list must be non-Nothing because its Count is read.
                        .TotalCounterList = New CNV6702.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(cnt), Nothing))
                        Next
                        .CopyCounterList = New CNV6702.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(cnt), Nothing))
                        Next
                        .PrintCounterList = New CNV6702.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(cnt), Nothing))
                        Next
                        .ScanFaxCounterList = New CNV6702.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cnt), Nothing))
                        Next
                        .TotalSizeCounterList = New CNV6702.Parameter.CSizeCounterCollection
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cnt), Nothing))
                        Next
                    End With
                End If

                ' The V34 edit flag is mapped to the V67 enumeration by the shared helper and is
                ' not copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, source is not checked for Nothing. Because dest is ByRef, a caller
        ''' variable holding Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CNV3402.Parameter.CTrackSetting, ByRef dest As CNV6702.Parameter.CTrackSetting) As CNV6702.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New CNV6702.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested setting objects on dest are used without being created, so they must
                ' already exist on it.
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
                With .FunctionLimit
                    '2014/07/18 Add Start  Field-Test No.31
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

                    ' Scan and fax sending never become Off. They are All when colour sending is
                    ' allowed and BlackOnly otherwise.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                    '2014/07/18 Add End
                End With
                ' Both custom patterns are always disabled, and no source value is read for them.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; a caller
        ''' variable passed ByRef then holds the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CNV3402.Parameter.CTypeCounter, ByRef dest As CNV6702.Parameter.CTypeCounter) As CNV6702.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New CNV6702.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, and source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CNV3402.Parameter.CSizeCounter, ByRef dest As CNV6702.Parameter.CSizeCounter) As CNV6702.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New CNV6702.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
