' Converts track records from the V512s data objects into the V53 data objects. CreateCollection
' builds a new V53 collection, while MoveCollection writes converted records into existing
' destination entries flagged Appended or Modified, starting at a given index. Both send each
' record through ConvertItem, which rebuilds the setting with ConvertTrackSetting and the counter
' lists with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down every
' path but only changes the FunctionLimit values that ConvertTrackSetting derives.
Namespace V512stoV53.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim destlist As New DataObjectV53.Device.UserAuth.CTrackInfoCollection()
            Dim item As DataObjectV512s.Device.UserAuth.CTrackInfo
            ' Nothing is passed as dest, so each source item becomes a new object, added in source
            ' order; a Nothing item adds Nothing, because ConvertItem returns Nothing for it.
            For Each item In sourceList
                destlist.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return destlist

        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Example: destList flags
        ''' [Registered, Appended, Modified, Appended] with intStartIndex 1 give slots [1, 2, 3];
        ''' two qualifying source items then fill slots 1 and 2, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim intEditFlagListIndex As Integer
            Dim intEditFlagList() As Integer = Nothing

            intEditFlagListIndex = 0
            Dim intListIndex As Integer = 0
            Dim item As DataObjectV512s.Device.UserAuth.CTrackInfo

            With destList
                ' The scan runs only when intStartIndex is at or below .Count - 1. Otherwise nothing is
                ' written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1

                        ' Only Appended or Modified entries are targets; any other flag skips the
                        ' index without reserving a slot.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Nothing
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Nothing
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one element per target and holds destList indexes in
                        ' ascending order, so slots are filled front to back.
                        ReDim Preserve intEditFlagList(intEditFlagListIndex)
                        intEditFlagList(intEditFlagListIndex) = i
                        intEditFlagListIndex += 1
                    Next

                    ' With no target slots, sourceList is not read at all and intListIndex stays
                    ' 0.
                    If intEditFlagListIndex > 0 Then
                        For Each item In sourceList
                            Select Case item.EditFlag
                                ' Source items with any other flag are skipped and do not use up a
                                ' slot.
                                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so extra source
                                    ' items are ignored; with fewer source items, the later slots
                                    ' keep their old contents.
                                    If intListIndex >= intEditFlagListIndex Then Exit For
                                    ' The existing destination object is updated in place, so the
                                    ' return value is not needed. Its TrackSetting is replaced by
                                    ' a new object, and its TrackCounter is kept unless the source
                                    ' has one.
                                    ConvertItem(item, .Item(intEditFlagList(intListIndex)), IsMonochrome)
                                    intListIndex += 1
                            End Select

                        Next
                    End If
                End If
            End With
            ' This is the number of slots written, not an index into destList.
            Return intListIndex

        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo()
            Dim i As Integer

            With dest
                ' Nothing is passed as dest, so the setting is always a fresh object built from
                ' the source, even when dest is reused.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is left as it was.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each of the five lists is created anew before filling, so converted
                        ' counters replace old ones rather than appending to them, and keep the
                        ' source order.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through CCommon.GetEditFlag, not copied, because the two
                ' versions use different enum types.
                .EditFlag = V512stoV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies identity, password and limit fields one by one. source is read without a check,
        ''' so it must not be Nothing. Because dest is ByRef, a Nothing argument variable receives
        ''' the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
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
                    ' For colour devices, copy, print and print-send come from the two IsPrint
                    ' flags. Colour allowed gives "All" whatever the black-and-white flag is,
                    ' black-and-white only gives "BlackOnly", and neither gives "Off". Example:
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True set all three to
                    ' "BlackOnly".
                    If Not IsMonochrome Then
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

                        ' Fax send and scan depend only on ColorSend.IsSend, giving "All" when it
                        ' is True and "BlackOnly" when it is False, so they are never "Off".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' On monochrome devices, copy, print and print-send are always "All", and
                        ' both IsPrint flags are ignored here.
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
                With .CopyCustomPattern
                    ' Custom patterns are always disabled, because nothing is taken from the
                    ' source for them.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest is replaced by a new counter, and the ByRef parameter hands it back
            ' to the caller's variable. Only the type and count are carried over.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter, but the counter is keyed by SizeCode
            ' instead of a counter type.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
