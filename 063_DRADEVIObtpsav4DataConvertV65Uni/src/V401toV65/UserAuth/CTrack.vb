' Converts user-authentication track data from the V401 object model into the V65 object model.
' CreateCollection builds a new V65 collection item by item, while MoveCollection overwrites
' existing V65 items in place. Both go through ConvertItem, which copies the settings with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter or
' ConvertSizeCounter. The V65 function-limit strings are not copied from the source; they are
' derived from the V401 print and send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V401toV65.UserAuth
    ''' <summary>
    ''' Stateless converter: every member is Shared and works only on the objects passed in.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' 新インスタンス＆新コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
            ' Passing Nothing as the target makes ConvertItem build a fresh V65 object for every
            ' item, so source order is kept. A Nothing source item is added as a Nothing entry,
            ' because ConvertItem returns Nothing for it.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクション間コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピー開始位置</param>
        ''' <returns>コピー件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Runs in two passes: first it collects the indexes of destList items flagged Appended
            ' or Modified, then it refills those slots in order from qualifying source items. For
            ' example, if destList has 5 items, the start index is 2 and items 2 and 4 are
            ' Appended or Modified, target_index becomes {2, 4}. With three qualifying source
            ' items, only the first two are written, and the method returns 2.
            Dim i As Integer
            ' Grows by one entry per matching slot and stays Nothing when nothing matches.
            Dim target_index() As Integer = Nothing
            Dim target_count As Integer = 0
            Dim i_current As Integer = 0
            With destList
                ' Runs only when the start index is at or below the last index of destList; otherwise
                ' nothing is copied and 0 is returned.
                If (intStartIndex <= .Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve with upper bound target_count adds one element
                                ' and keeps the indexes already stored.
                                ReDim Preserve target_index(target_count)
                                target_index(target_count) = i
                                target_count = target_count + 1
                        End Select
                    Next

                    ' When no slot matched, target_index is still Nothing, so this check keeps the
                    ' second pass from indexing it.
                    If target_count > 0 Then
                        ' Source items flagged None, Delete or All overwrite the collected slots
                        ' in order. If more source items qualify than there are slots,
                        ' the copy stops once every slot is filled.
                        For Each sourceItem As CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If i_current >= target_count Then Exit For
                                    ' The existing V65 item is passed as the target, so it is
                                    ' updated in place rather than replaced. Its TrackSetting is
                                    ' always swapped for a new object, but its counters are
                                    ' replaced only when the source has a TrackCounter.
                                    ConvertItem(sourceItem, .Item(target_index(i_current)))
                                    i_current = i_current + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of destList items overwritten. It is 0 when the start index is past the end
            ' or when no slot or source item qualified.
            Return i_current
        End Function

        ''' <summary>
        ''' インスタンスの生成
        ''' </summary>
        ''' <param name="source">クラスインスタンス</param>
        ''' <returns>クラスインスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo
            ' A Nothing source returns before any target is created, and a passed-in target is
            ' left untouched.
            If (source Is Nothing) Then Return Nothing
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CTrackInfo

            With dest
                ' Nothing is passed, so a new CTrackSetting replaces the target's one even when
                ' the target is reused. source.TrackSetting is read without a Nothing check, so it
                ' must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the target's TrackCounter is left as it was:
                ' Nothing on a fresh object, the old counters on a reused one.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each of the five lists is rebuilt as a new collection of newly created
                        ' elements, so the target shares no counter objects with the source. Every
                        ' source list must be non-null, since its Count is read directly.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The V401 edit flag is translated into the V65 enum. The counter-clear request is
                ' copied unchanged.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a target created here is also handed back through the caller's
        ''' variable. The nested settings objects such as TotalPrint and FunctionLimit are written
        ''' through dest's existing instances, so they must already exist on dest and on source.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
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
                    ' Colour printing allowed gives "All" whatever the black-and-white flag says.
                    ' Black-and-white alone gives "BlackOnly", and neither gives "Off". For
                    ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy,
                    ' print-send and print to "BlackOnly".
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

                    ' Fax send and scan depend only on the colour-send flag and are never set to
                    ' "Off"; without colour send they fall back to "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Custom patterns have no V401 source field read here and are always disabled.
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
        ''' Copies the counter type and count into a new or supplied V65 counter, following the same
        ''' ByRef target pattern as ConvertTrackSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into a new or supplied V65 size counter; source must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
