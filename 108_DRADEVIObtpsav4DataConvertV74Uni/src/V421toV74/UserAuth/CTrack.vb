' Converts user-authentication track records, meaning per-track settings and usage counters, from
' the V421 data objects into the V74 data objects. CreateCollection builds a new V74 list, while
' MoveCollection writes converted items into existing V74 entries flagged Appended or Edited. Both
' pass each record to ConvertItem, which hands the setting to ConvertTrackSetting and each counter
' to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down this chain but
' only changes how the V74 function limits are derived.
Namespace V421toV74.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create Convert source item into destination item
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection()
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V74 item for
                ' each source item, so the result shares no objects with any existing list; a
                ' Nothing source item gives Nothing, which is handed to Add as is.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Create Convert source item into destination item
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' idxList holds the destList positions that may be overwritten and grows one slot at a
            ' time with ReDim Preserve; idxCount is how many were found, and idxFlag counts how
            ' many have been filled and becomes the return value.
            Dim idxList() As Integer = Nothing
            Dim idxCount As Integer = 0
            Dim idxFlag As Integer = 0
            With destList
                ' Nothing is mapped and 0 is returned unless at least one item exists from
                ' intStartIndex to the end of destList.
                If intStartIndex <= .Count - 1 Then
                    For index As Integer = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Edited become target slots, and other
                        ' entries in the range are left untouched; e.g. with intStartIndex 2 and
                        ' flags Edited, Registered, Appended at positions 2 to 4, idxList becomes
                        ' {2, 4}.
                        Select Case .Item(index).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edited
                                ReDim Preserve idxList(idxCount)
                                idxList(idxCount) = index
                                idxCount += 1
                        End Select
                    Next
                    If idxCount > 0 Then
                        ' Qualifying source items fill the collected slots in order: the first
                        ' such source item goes to idxList(0), the next to idxList(1), and so on.
                        ' Qualifying items beyond the last slot are not converted.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo In sourceList
                            ' Only source items flagged Registered are moved; any other source
                            ' item is skipped and does not use up a slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If idxFlag >= idxCount Then Exit For
                                    ' ConvertItem overwrites the existing destination object in
                                    ' place, so its return value is not needed and the entry keeps
                                    ' its position in destList.
                                    ConvertItem(sourceItem, .Item(idxList(idxFlag)), IsMonochrome)
                                    idxFlag += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns how many items were converted, from 0 up to idxCount; e.g. two slots and
            ' three Registered source items give 2.
            Return idxFlag
        End Function

        ''' <summary>
        ''' Convert source item into destination item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing even when dest was supplied, and that dest is left
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.CTrackInfo()

                With dest
                    ' TrackSetting is always built as a new object, because Nothing is passed as
                    ' its destination, so a setting already on dest is replaced rather than
                    ' updated.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                    ' When the source has no TrackCounter, dest.TrackCounter is not assigned, so
                    ' an existing destination keeps its old counters.
                    If Not source.TrackCounter Is Nothing Then
                        ' A new counter object and new lists are created each time, so no counter
                        ' entries from a previous dest survive; each of the five source lists is
                        ' read for its Count and must not be Nothing.
                        .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter()
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType
                            Dim index As Integer = 0
                            .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                            Next
                            .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                            Next
                            .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                            Next
                            .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                            Next
                            .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                            For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                            Next
                        End With
                    End If
                    ' The edit flag is translated from the V421 enum to the V74 enum by the shared
                    ' helper, which is what MoveCollection and later steps inspect.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With
            End If
            Return dest
        End Function

        ''' <summary>
        ''' Convert source item into destination item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            ' Every nested part of source (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' BoxNumberLimit) is dereferenced, so none may be Nothing; the nested parts of dest
            ' are written into here, not created.
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' Only the limit fields of TotalPrint are copied, while the black-and-white and
                ' colour parts also carry the IsPrint permission that drives the function limits
                ' below.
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
                'Convert BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'Convert Function Limit
                With .FunctionLimit
                    ' On a colour device, copy, scan and print become "All" whenever colour
                    ' printing was allowed, "BlackOnly" when only black-and-white printing was,
                    ' and "Off" when neither was; e.g. ColorPrint.IsPrint False with
                    ' BwPrint.IsPrint True gives "BlackOnly" for all three.
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax and print sending follow the single ColorSend flag, giving "All"
                        ' when colour sending was allowed and otherwise "BlackOnly"; this pair
                        ' never becomes "Off".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print-send are always "All"
                        ' whatever the source print permissions, while scan and fax send still
                        ' follow ColorSend.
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
                ' Custom copy and scan patterns are always disabled in the converted setting,
                ' since the V421 source offers nothing to copy into them.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With
            ' dest is ByRef, so a caller passing a Nothing variable receives the new object both
            ' through that argument and as the return value.
            Return dest
        End Function

        ''' <summary>
        ''' Convert source item into destination item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            ' Callers in this class pass Nothing, so a new counter is created; a supplied dest
            ' would be overwritten in place and also returned.
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert source item into destination item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns name="Destination item"></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter: the size code and count are copied into a new or
            ' supplied V74 size counter, which is returned.
            If dest Is Nothing Then dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
