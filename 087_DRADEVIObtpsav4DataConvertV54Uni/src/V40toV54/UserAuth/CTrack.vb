' Converts track records from the V40 data objects to the V54 ones, either by building a new V54
' collection or by writing converted source items into chosen slots of an existing V54 collection.
' CreateCollection and MoveCollection both send each item through ConvertItem. ConvertItem builds
' the track's setting with ConvertTrackSetting and rebuilds its counter lists with
' ConvertTypeCounter and ConvertSizeCounter. MoveCollection first picks destination slots by their
' edit flag, then fills them in order from source items that pass their own edit-flag filter.
' Every member is Shared and no state is kept between calls.
Namespace V40toV54.UserAuth
Public Class CTrack

#Region "CreateCollection"

    ''' <summary>
    ''' Builds a new V54 collection in the same order as the source. A Nothing source item adds a
    ''' Nothing entry.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection
        Dim t_destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection

        For Each t_sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
            ' Nothing is passed as dest, so ConvertItem allocates a separate V54 item for each
            ' source item and no two entries share an object.
            t_destList.Add(ConvertItem(t_sourceItem, Nothing))
        Next

        Return t_destList
    End Function

#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' Overwrites existing V54 entries in place instead of appending. Slots at or after
    ''' intStartIndex flagged Modified or Registered are paired, in ascending index order, with
    ''' source items flagged Registered, Appended or Modified, taken in source order. The return
    ''' value is the number of pairs converted, which can exceed neither count. For example, with
    ''' slots 0, 2 and 3 selected and source flags Appended, some other flag, then Modified, the
    ''' first item fills slot 0 and the third fills slot 2. Slot 3 keeps its data, and 2 is
    ''' returned.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim t_iRow As Integer
        ' Stays Nothing until the first matching slot is found, and it is only read after t_iCount
        ' is checked to be above zero.
        Dim t_aryNeedConverIndex() As Integer = Nothing
        ' Counts the selected slots and also gives the next free position in t_aryNeedConverIndex.
        Dim t_iCount As Integer = 0
        ' Serves both as the cursor into t_aryNeedConverIndex and, when returned, as the number of
        ' items moved.
        Dim t_iResultCount As Integer = 0

        With destList
            ' Scanning only runs when at least one slot remains from intStartIndex onward.
            ' Otherwise nothing is converted and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                For t_iRow = intStartIndex To .Count - 1
                    Select Case .Item(t_iRow).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Grows the array by one element per match while keeping earlier
                            ' entries, so it ends holding exactly t_iCount slot indexes in
                            ' ascending order.
                            ReDim Preserve t_aryNeedConverIndex(t_iCount)
                            t_aryNeedConverIndex(t_iCount) = t_iRow
                            t_iCount = t_iCount + 1
                        Case Else
                            Continue For
                    End Select
                Next

                If t_iCount > 0 Then
                    ' A source item counts only when its flag is None, Add or Modify. The move
                    ' stops once the slots collected above are used.
                    For Each t_sourceItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                        Select Case t_sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Checked before converting, so once every selected slot is filled
                                ' the loop ends without reading past the end of the slot array;
                                ' surplus source items are ignored.
                                If t_iResultCount >= t_iCount Then Exit For
                                ' The existing destination item is passed, so ConvertItem writes
                                ' into it in place and its return value is not needed; the
                                ' collection itself is never replaced even though destList is
                                ' ByRef.
                                ConvertItem(t_sourceItem, destList.Item(t_aryNeedConverIndex(t_iResultCount)))
                                t_iResultCount = t_iResultCount + 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If

            End If

            Return t_iResultCount
        End With
    End Function

#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' Copies one V40 track into a V54 track and returns it, reusing dest when one is given and
    ''' creating one otherwise. A Nothing source exits at once, so the function returns its default
    ''' value Nothing and any dest is left unchanged.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Exit Function
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo

        Dim t_iLoopCount As Integer
        With dest
            ' Nothing is passed as the target, so TrackSetting is always replaced with a new
            ' object. ConvertTrackSetting reads the source members without a Nothing check, so the
            ' source track must carry a setting.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had,
            ' which matters for the reused items that MoveCollection passes in.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object and new lists are built, so no entries from an earlier dest
                ' survive. Each list is then converted element by element in index order, keeping
                ' the source order and length.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    t_iLoopCount = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For t_iLoopCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(t_iLoopCount), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For t_iLoopCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(t_iLoopCount), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For t_iLoopCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(t_iLoopCount), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For t_iLoopCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(t_iLoopCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                    For t_iLoopCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(t_iLoopCount), Nothing))
                    Next
                End With
            End If
            ' Mapped through Common.CCommon.GetEditFlag rather than assigned directly, because the
            ' V40 and V54 edit flags are separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

#End Region

#Region "ConvertTrackSetting"

    ''' <summary>
    ''' Fills a V54 track setting from a V40 one and returns it. When dest is Nothing a new object
    ''' is created, and because dest is ByRef the caller's variable then refers to it. Nested parts
    ''' such as TotalPrint, BwPrint and FunctionLimit are written into but not created here, so the
    ''' V54 object must already supply them.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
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
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit

                ' The color mode for copy, print-send and print is derived from the two print
                ' switches. Any case with color printing on gives All, black-and-white printing
                ' alone gives BlackOnly, and both off gives Off. For example, ColorPrint.IsPrint
                ' False with BwPrint.IsPrint True sets all three to BlackOnly.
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

                ' Fax send and scan depend only on ColorSend.IsSend and never become Off: True
                ' gives All, and False gives BlackOnly.
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With
            ' Both custom patterns are switched off whatever the source holds, since nothing from
            ' the source is read for them.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With

            Return dest

        End With

    End Function

#End Region

#Region "ConvertTypeCounter"

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. The source
    ''' members are read directly, so source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

#Region "ConvertSizeCounter"

    ''' <summary>
    ''' Copies the size code and count into dest, creating dest when it is Nothing. As with the type
    ''' counter, source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
