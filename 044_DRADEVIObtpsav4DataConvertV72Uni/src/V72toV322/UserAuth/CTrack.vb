' Converts user-authentication tracking data from the V72 object model into the V322 model.
' CreateCollection builds a new V322 collection. MoveCollection instead writes converted items
' over existing destination entries in place. Both go through ConvertItem, which hands the setting
' to ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each
' helper creates its destination object when given Nothing and otherwise fills the one passed in.
' Colour and black-and-white print and send permissions are worked out from the source's
' function-limit strings rather than copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V72toV322.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Each source item yields one entry in the same order. A Nothing item yields a Nothing
        ''' entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV322.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(source, Nothing))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Returns how many destination items were overwritten. The list is changed only through
        ''' its existing items: nothing is added or removed, and destList itself is never
        ''' reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Holds the indices of the slots that may be overwritten. It grows by one element per
            ' match through ReDim Preserve and stays Nothing when nothing matches, which the
            ' intOverWriteCount check guards against.
            Dim intOverWriteIndex() As Integer = Nothing
            Dim intOverWriteCount As Integer = 0
            Dim intMoveCount As Integer = 0
            With destList
                ' Runs only when intStartIndex is at or before the last index. A start at or
                ' past Count writes nothing and returns 0.
                If intStartIndex < destList.Count Then
                    'item overwrite
                    For ii As Integer = intStartIndex To .Count - 1 Step 1
                        ' Only slots flagged Modified or Deleted can be overwritten. Every other
                        ' slot from intStartIndex onward is left untouched.
                        Select Case .Item(ii).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intOverWriteIndex(intOverWriteCount)
                                intOverWriteIndex(intOverWriteCount) = ii
                                intOverWriteCount += 1
                        End Select
                    Next
                    If intOverWriteCount > 0 Then
                        ' Example: intStartIndex 2, destination flags from index 2 on are
                        ' Modified, Added, Deleted, so the slots are [2, 4]. Source flags 0, 2, 1,
                        ' 3 give: 0 fills slot 2, 2 is skipped, 1 fills slot 4, and 3 exits the
                        ' loop. The method returns 2.
                        For Each source As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case 0, 1, 3                'ADD、EDIT_SEND_REQUEST、EDIT_DELETED
                                    ' When the slots run out, the remaining matching sources are
                                    ' dropped, not appended.
                                    If intMoveCount >= intOverWriteCount Then Exit For
                                    ' ConvertItem fills the existing object, so the change shows
                                    ' up in destList without any assignment back into the list.
                                    CTrack.ConvertItem(source, .Item(intOverWriteIndex(intMoveCount)))
                                    intMoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intMoveCount
        End Function
        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. A non-null dest is filled in
        ''' place and returned, and a new item is created only when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' TrackSetting is always replaced by a newly built object; the one already on dest
                ' is not reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest's TrackCounter is left as it was, so an
                ' item that is overwritten keeps its previous counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intLoopCouner As Integer = 0
                        'Total Counter
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopCouner = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoopCouner), Nothing))
                        Next
                        'Copy Counter
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopCouner = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoopCouner), Nothing))
                        Next
                        'Print Counter
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopCouner = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoopCouner), Nothing))
                        Next
                        'Scan Fax Counter
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopCouner = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoopCouner), Nothing))
                        Next
                        'Total Sheet Couner
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoopCouner = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoopCouner), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through CCommon.GetEditFlag instead of being copied as the
                ' raw V72 value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' The source must not be Nothing. The nested TotalPrint, BwPrint, ColorPrint, ColorSend
        ''' and BoxNumberLimit objects on dest are used without checks, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            End If
            With dest
                'Baisc
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'Total Limit
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'B/W
                With .BwPrint
                    ' IsPrint is copied here, but the FunctionLimit block below always overwrites
                    ' it for both the colour and the black-and-white setting.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Color
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'Send
                .ColorSend.IsSend = source.ColorSend.IsSend
                'Box
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'setting the IsPrint for Color/Black
                With source.FunctionLimit
                    ' "All" in any of the three copy or print fields wins over "BlackOnly" in
                    ' another. For example, EnableCopy2 = "BlackOnly" and EnablePrint2 = "All"
                    ' enables both colour and black-and-white. Comparisons are case-sensitive, and
                    ' a Nothing field counts as no match.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is enabled only by "All" in the fax-send or scan field.
                    ' "BlackOnly" in these fields disables it, the same as any other value.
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
        ''' Every caller in this class passes Nothing, so each converted counter is a separate new
        ''' object holding the type and count.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count, creating the destination only when the reference passed
        ''' is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
