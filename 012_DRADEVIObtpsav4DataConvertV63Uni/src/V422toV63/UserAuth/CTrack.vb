' Converts account-tracking entries from the V422 data objects to the V63 ones. CreateCollection
' builds a new collection through ConvertItem. MoveCollection writes converted source entries into
' existing destination entries chosen by their edit flags, and returns how many it filled.
' ConvertItem builds the track setting with ConvertTrackSetting, which also derives the V63
' function-limit strings from the print and send permissions and the monochrome flag. It rebuilds
' each counter list through ConvertTypeCounter and ConvertSizeCounter.
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV63.UserAuth
    ''' <summary>
    ''' Maps one account-tracking entry from the V422 data objects to the V63 ones, along with its
    ''' settings and counters.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Adds one new V63 entry per source item, in the same order. A Nothing source item adds
        ''' Nothing to the result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
            ' Passing Nothing as dest makes ConvertItem allocate a fresh entry for each source
            ' item.
            Dim resultList As New DataObjectV63.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As Device.UserAuth.CTrackInfo In sourceList
                resultList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            Return resultList
        End Function
        ''' <summary>
        ''' Pairs source entries with destination slots in order, so the Nth qualifying source entry
        ''' overwrites the Nth qualifying destination slot; the return value is the number of
        ''' entries overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Grows by one element per match through ReDim Preserve and stays Nothing when nothing
            ' matches, which the intMatchCount check covers.
            Dim intMatchIndex() As Integer = Nothing
            Dim intMatchCount As Integer = 0
            Dim intExistingCount As Integer = 0
            With destList
                ' When intStartIndex is past Count - 1, no entry is matched, destList is left
                ' unchanged and 0 is returned.
                If (intStartIndex <= .Count - 1) Then
                    ' Example: with 6 destination entries, start 2, and entries 3 and 5 flagged
                    ' Appended or OnError, intMatchIndex becomes {3, 5} and intMatchCount becomes
                    ' 2; entries before index 2 are never looked at.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                                ReDim Preserve intMatchIndex(intMatchCount)
                                intMatchIndex(intMatchCount) = i
                                intMatchCount += 1
                            Case Else
                        End Select
                    Next
                    If (intMatchCount > 0) Then
                        For Each sourceItem As Device.UserAuth.CTrackInfo In sourceList
                            ' Every label of the Case below is OnError, so only source entries
                            ' flagged OnError take a slot and all others are skipped.
                            Select Case sourceItem.EditFlag
                                ' Only NoChange, Change and Error source items use up a matched
                                ' slot. Such items beyond intMatchCount are not converted.
                                Case Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnError, Device.Common.CEnumDefine.EEditFlag.OnError
                                    ' Stopping once every slot is used means that, in the example
                                    ' above, a third qualifying source entry is left out and 2 is
                                    ' returned.
                                    If intExistingCount >= intMatchCount Then Exit For
                                    ' The returned object is discarded, so the update depends on
                                    ' ConvertItem writing into the existing entry it is handed;
                                    ' that entry's TrackSetting is replaced, and so is its
                                    ' TrackCounter when the source has one.
                                    ConvertItem(sourceItem, .Item(intMatchIndex(intExistingCount)), IsMonochrome)
                                    intExistingCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            Return intExistingCount
        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new entry when dest
        ''' is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' TrackSetting is always replaced by a newly built object rather than updated in
                ' place, so any setting dest already held is dropped.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest keeps whatever TrackCounter it had, which
                ' for a new entry is whatever the V63 constructor gave it.
                If (source.TrackCounter Is Nothing = False) Then
                    .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intCount As Integer = 0
                        ' Each of the five counter lists is replaced by a new collection before it
                        ' is filled, so converting into an existing entry never mixes old and new
                        ' counters; entries keep their source order.
                        .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ' 以下はprivate扱い
        Public Shared Function ConvertTrackSetting(ByVal source As Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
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
                    ' On colour devices, Copy, Scan and Print follow the print permissions: "All"
                    ' whenever colour printing is allowed, "BlackOnly" when only black-and-white
                    ' printing is allowed, and "Off" when neither is. For example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly" for all
                    ' three.
                    If (IsMonochrome = False) Then
                        If ((source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True)) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf ((source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True)) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf ((source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False)) Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send never become "Off" here: they are "All" when
                        ' colour sending is allowed and "BlackOnly" otherwise.
                        If (source.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On monochrome devices, Copy, Print and PrintSend are always "All"
                        ' whatever the print permissions are, and only FaxSend and Scan follow
                        ' ColorSend.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If (source.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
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
        ''' Copies the counter type and count; ByRef dest receives the new object when the caller
        ''' passes a variable holding Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, but the counter is keyed by paper size
        ''' code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
