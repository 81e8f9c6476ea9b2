' Converts user-authentication track records from V422 data objects into V72 data objects.
' CreateCollection builds a new V72 collection by passing each source item through ConvertItem.
' MoveCollection instead writes converted source items over existing destination entries flagged
' Added or Modified. ConvertItem copies the track setting through ConvertTrackSetting and rebuilds
' every counter list with ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag. The
' IsMonochrome flag is handed down from the collection methods to ConvertTrackSetting, where it
' decides the V72 function limits.
Imports DRADEVIO.bt.psa.v4

Namespace V422toV72.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' The result holds one entry per source item, in source order. A Nothing source item makes
        ''' ConvertItem return Nothing, and that Nothing is passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim destVal As New DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim item As DataObjectV422.Device.UserAuth.CTrackInfo
            For Each item In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V72 item.
                destVal.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return destVal
        End Function

        ''' <summary>
        ''' Pairs the k-th eligible source item with the k-th Added or Modified destination entry at
        ''' or after intStartIndex, and converts it in place. Example: intStartIndex is 2 and the
        ''' entries at 2 and 4 are Added and Modified, so the slots are {2, 4}. Sources flagged
        ''' Registered, then another flag, then Appended, then Modified fill slot 2 and slot 4. The
        ''' last source hits the limit check, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal IsMonochrome As Boolean) As Integer

            Dim intIndex As Integer
            ' Grows by one element per matching entry and stays Nothing when nothing matches,
            ' which is why the source loop is guarded by changedNumberCnt.
            Dim changedNumberList As Integer() = Nothing
            Dim changedNumberCnt As Integer = 0
            Dim sourceIndex As Integer = 0
            ' When intStartIndex is not below Count, nothing is touched and 0 is returned.
            If intStartIndex < destList.Count Then
                For intIndex = intStartIndex To destList.Count - 1
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Added, _
                            DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve with upper bound changedNumberCnt makes the array one
                            ' longer while keeping the indices already stored.
                            ReDim Preserve changedNumberList(changedNumberCnt)
                            changedNumberList(changedNumberCnt) = intIndex
                            changedNumberCnt += 1
                    End Select
                Next
                If (changedNumberCnt > 0) Then
                    Dim sourceItem As DataObjectV422.Device.UserAuth.CTrackInfo
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every collected destination slot has been filled, so
                                ' extra eligible source items are ignored. If there are fewer
                                ' source items, the remaining slots are left unchanged.
                                If sourceIndex >= changedNumberCnt Then Exit For
                                ' The return value is not needed because the destination object
                                ' itself is passed in and its members are overwritten.
                                ConvertItem(sourceItem, destList(changedNumberList(sourceIndex)), IsMonochrome)
                                sourceIndex += 1
                        End Select
                    Next
                End If
            End If

            ' This is the number of source items converted, and 0 when no destination entry or no
            ' source item qualified.
            Return sourceIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills the given
        ''' dest, or a new item when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing instead of dest's existing TrackSetting means a new setting
                ' object always replaces the old one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' TrackCounter is rebuilt only when the source has one. Otherwise dest keeps
                ' whatever TrackCounter it already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        ' Each list is created new and then filled in source order, so counters
                        ' the destination held before are discarded, not merged.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        ' Size counters go through ConvertSizeCounter, which carries SizeCode
                        ' instead of CounterType.
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If
                ' The V422 edit flag enum is translated into the V72 enum by the shared helper,
                ' not copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar fields and then writes into dest's nested TotalPrint, BwPrint,
        ''' ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit objects instead of replacing
        ''' them, so those objects must already exist. Source must not be Nothing. Because dest is
        ''' ByRef, the caller's variable receives the new object when it was Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' Color Function
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf (Not source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso (Not source.BwPrint.IsPrint) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax and print sending depend only on ColorSend.IsSend and are never set
                        ' to Off.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print-send are always All
                        ' regardless of the print permissions. Scan and fax send follow
                        ' ColorSend.IsSend.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With
                ' The custom patterns are always disabled, and no V422 value is read for them.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, the caller's variable receives
        ''' the new counter when it was Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by SizeCode. Source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
