' Converts user-auth track records from the DataObjectV422 model into the DataObjectV50 model.
' CreateCollection builds a new V50 list with one converted item per source item, while
' MoveCollection writes converted source items over existing V50 items flagged Appended or
' Deleted. Both go through ConvertItem, which hands the setting to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Each helper fills the dest it is
' given, or makes a new one when dest is Nothing, and returns it.
Namespace V422toV50.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Source order is kept. A Nothing entry in sourceList adds Nothing to the result, because
    ''' ConvertItem returns Nothing for it. An empty sourceList gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV50.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(sourceItem, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Returns how many dest items were overwritten. Example: from intStartIndex 1, dest is
    ''' Appended at 1 and Deleted at 3, so the slots are {1, 3}. With three Registered source items,
    ''' the first two overwrite dest(1) and dest(3), the third ends the loop, and 2 is returned.
    ''' Dest items are updated in place, and the destList reference itself is not replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        With destList
            Dim i As Integer

            ' Holds the dest indexes of items to overwrite, in ascending order. It grows by one
            ' element per match through ReDim Preserve, so it stays Nothing when nothing matches.
            Dim intMoveIndex() As Integer = Nothing
            Dim intIndexCount As Integer = 0
            ' Counts the slots already filled, which is also the next slot to use and the value
            ' returned.
            Dim intIndexAllCount As Integer = 0
            ' Nothing is moved and 0 is returned unless the start index is a valid item index of
            ' destList.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intMoveIndex(intIndexCount)
                            intMoveIndex(intIndexCount) = i
                            intIndexCount += 1
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intMoveIndex(intIndexCount)
                            intMoveIndex(intIndexCount) = i
                            intIndexCount += 1
                    End Select
                Next
                ' Source items flagged Nothing, Change or Role are written into the collected
                ' slots in sequence. Other source flags are skipped and use no slot. Once every
                ' slot is filled, the remaining source items are left out.
                If intIndexCount > 0 Then
                    For Each sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Only source items flagged Registered or Modified are written into
                            ' slots.
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Checked before converting so that intMoveIndex is never read
                                ' past its last filled element.
                                If intIndexAllCount >= intIndexCount Then Exit For
                                ' Reuses the existing dest object, so fields ConvertItem leaves
                                ' alone keep their old values, such as TrackCounter when the
                                ' source has none.
                                ConvertItem(sourceItem, .Item(intMoveIndex(intIndexAllCount)))
                                intIndexAllCount += 1
                        End Select
                    Next
                End If
            End If
            Return intIndexAllCount
        End With
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source without touching dest. The setting is always rebuilt as
    ''' a new object, and the counters are rebuilt only when the source has a TrackCounter.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.CTrackInfo
        With dest
            Dim i As Integer

            ' Passing Nothing makes ConvertTrackSetting create a fresh setting, which replaces any
            ' setting dest already had.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If Not source.TrackCounter Is Nothing Then
                ' A new counter and new lists are made on each call, so converted entries are
                ' never appended to lists left over from an earlier conversion of the same dest.
                .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is copied entry by entry in index order, and an empty source list
                    ' gives an empty list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The V422 flag goes through Common.CCommon.GetEditFlag to get the value stored in the
            ' V50 item.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings both models share and sets the V50 function limits and custom patterns
    ''' to fixed values. source is used without a Nothing check, so it must not be Nothing. dest is
    ''' ByRef, so a caller passing a Nothing variable also gets the new object back through that
    ''' variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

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
                ' Copy, print and print-send are enabled for all, whatever the source says.
                .EnableCopy2 = "All"
                .EnablePrint2 = "All"
                .EnablePrintSend2 = "All"
                ' Fax send and scan follow ColorSend.IsSend: True gives "All" and False gives
                ' "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            With .CopyCustomPattern
                ' Custom patterns are always switched off in the converted setting, for both copy
                ' and scan.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count one to one. The source must not be Nothing, and a new dest
    ''' is made only when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, carrying SizeCode in place of CounterType.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
