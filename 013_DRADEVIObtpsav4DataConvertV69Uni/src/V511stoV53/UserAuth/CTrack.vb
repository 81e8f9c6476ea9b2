' Converts user-authentication track records (a track setting plus its usage counters) from the
' V511s data objects into the V53 data objects. CreateCollection builds a fresh destination list.
' MoveCollection writes source items over existing destination entries in place. Both send each
' record through ConvertItem, which passes the setting to ConvertTrackSetting and each counter to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed unchanged down to
' ConvertTrackSetting, where it decides how the V53 function limits are derived from the V511s
' print and send permissions; all members are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V511stoV53.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' create collection
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
            ' Each source item becomes a newly created V53 object, so the result shares no objects
            ' with any existing list; order and count follow the source, and an empty source gives
            ' an empty collection.
            Dim objDest As New CTrackInfoCollection

            For Each objSource As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList

                objDest.Add(ConvertItem(objSource, Nothing, IsMonochrome))

            Next

            Return objDest
        End Function

        ''' <summary>
        ''' Move collection
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="destList">The dest list.</param>
        ''' <param name="intStartIndex">Start index of the int.</param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            ' Pairs the Modified entries of destList, from intStartIndex onward, with the Modified
            ' entries of sourceList in list order and overwrites each paired destination item in
            ' place. The return value is the number of items overwritten, which is the smaller of
            ' the two Modified counts.
            Dim i As Integer, DestIndex As Integer
            Dim HostIndexes() As Integer = Nothing

            DestIndex = 0

            Dim CollIndex As Integer = 0
            With destList
                ' The delete-flag scan runs only when intStartIndex is at or below the last index. A
                ' start beyond the last item leaves destList unchanged and returns 0.
                If intStartIndex <= .Count - 1 Then
                    'get the index listmark deleted
                    For i = intStartIndex To .Count - 1
                        ' HostIndexes collects the positions of destination items whose EditFlag
                        ' is Modified, growing by one slot per match, and DestIndex ends as their
                        ' count.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve HostIndexes(DestIndex)
                                HostIndexes(DestIndex) = i
                                DestIndex += 1
                        End Select
                    Next

                    'set the mark deleted
                    If DestIndex > 0 Then
                        For Each objSource As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                            Select Case objSource.EditFlag
                                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: destList has five items, intStartIndex is 1 and
                                    ' items 2 and 4 are Modified, so HostIndexes is {2, 4}; if
                                    ' sourceList holds three Modified items, the first two
                                    ' overwrite items 2 and 4 and the third leaves the loop here,
                                    ' giving a return of 2.
                                    If CollIndex >= DestIndex Then Exit For
                                    ' ConvertItem receives the existing destination object and
                                    ' changes it, so the list entry itself is never replaced and
                                    ' the return value is not needed; source items with other
                                    ' flags are skipped and take no slot.
                                    ConvertItem(objSource, .Item(HostIndexes(CollIndex)), IsMonochrome)
                                    CollIndex += 1
                            End Select
                        Next
                    End If
                End If

            End With

            Return CollIndex
        End Function

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">The source obj.</param>
        ''' <param name="dest">The dest obj.</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
            ' A Nothing source gives Nothing; otherwise the given dest is updated, or a new one is
            ' created when dest is Nothing, and that same object is returned.
            Dim i As Integer
            Dim CurDest As DataObjectV53.Device.UserAuth.CTrackInfo
            Dim destTrackCounter As DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo

            CurDest = dest
            ' Nothing is passed as the destination, so TrackSetting is always replaced by a newly
            ' built setting and whatever setting dest held before is discarded rather than merged.
            CurDest.TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no TrackCounter, the destination's existing counter is left
            ' untouched; otherwise a new counter replaces it and all five lists are rebuilt from
            ' the source in the same order, so no old counts survive. Each source list's Count is
            ' read directly, so every list must exist.
            If Not source.TrackCounter Is Nothing Then
                CurDest.TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                destTrackCounter = CurDest.TrackCounter

                destTrackCounter.TrackID = source.TrackCounter.TrackID
                destTrackCounter.TrackType = source.TrackCounter.TrackType
                i = 0
                destTrackCounter.TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                    destTrackCounter.TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                Next
                destTrackCounter.CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                    destTrackCounter.CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                Next
                destTrackCounter.PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                    destTrackCounter.PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                Next
                destTrackCounter.ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                    destTrackCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                Next
                destTrackCounter.TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection

                For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                    destTrackCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                Next

            End If
            ' The edit flag goes through Common.CCommon.GetEditFlag rather than a plain copy
            ' because the V511s and V53 EEditFlag enums are different types.
            CurDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            CurDest.IsExecuteCounterClear = source.IsExecuteCounterClear
            ' Clearing CurDest only drops the local alias; dest still refers to the converted
            ' object.
            CurDest = Nothing

            Return dest

        End Function

        ''' <summary>
        ''' Convert Track Setting.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns></returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting

            ' Because dest is ByRef, a caller passing a Nothing variable also receives the new
            ' object through that variable. Source is not checked for Nothing, and its nested
            ' setting objects are read directly, so all of them must exist.
            If dest Is Nothing Then dest = New CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'Convert total print
                With .TotalPrint
                    ' Nested parts such as TotalPrint are updated in place on dest and never
                    ' reassigned, so they must already exist on the destination object.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn

                End With 'TotalPrint

                'Convert bw print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Convert color print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With 'ColorPrint

                'Convert color send
                With .ColorSend

                    .IsSend = source.ColorSend.IsSend

                End With

                'Convert box number limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With 'BoxNumberLimit

                'Convert function limit
                With .FunctionLimit

                    ' For a color device, the copy, print and print-send modes follow the two
                    ' print flags: color allowed gives All whether or not black-and-white is
                    ' allowed, black-and-white alone gives BlackOnly, and neither gives Off.
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives BlackOnly
                    ' for all three.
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

                        ' The fax-send and scan modes depend only on ColorSend.IsSend: All when
                        ' color sending is allowed, otherwise BlackOnly. The monochrome branch
                        ' applies the same rule.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device the three print-related modes are All regardless
                        ' of the source print flags.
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

                End With 'FunctionLimit

                'Convert copy custom pattern
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled, whatever the source setting holds.
                    .IsEnable = False
                End With

                'Convert scan custom pattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Type Counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns></returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Copies the counter type and count. Every caller in this class passes Nothing, so a
            ' new counter is created here each time; a Nothing source fails on the first member
            ' read.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert Size Counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns></returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, copying the size code and count into
            ' a new or given CSizeCounter.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
