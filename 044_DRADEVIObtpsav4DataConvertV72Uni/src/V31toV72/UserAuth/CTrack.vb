' Converts user-authentication track records from the V31 data objects into their V72
' counterparts. CreateCollection builds a new V72 collection from every source item, while
' MoveCollection overwrites selected entries of an existing V72 collection in place. Both go
' through ConvertItem, which fills the track setting with ConvertTrackSetting and rebuilds each
' counter list with ConvertTypeCounter and ConvertSizeCounter. Each converter creates its
' destination object only when handed Nothing, so the same code serves both the create and the
' overwrite path.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V31toV72.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Keeps source order one-for-one; a Nothing source element makes ConvertItem return
        ''' Nothing, and that result is passed to Add as is.
        ''' </summary>
        Shared Function CreateCollection(sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each sourceElement As CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(sourceElement, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Works in two passes: first it records the indexes, from intStartIndex on, of destination
        ''' entries whose EditFlag is 2 or 4, then it pours source entries whose EditFlag is 0, 1 or
        ''' 3 into those slots in order, returning how many were written. Example: destination flags
        ''' [0,2,1,4] with intStartIndex 1 give slots [1,3]; source flags [3,2,0,1] write source 0
        ''' into slot 1, skip source 1, write source 2 into slot 3, then stop at source 3, returning
        ''' 2.
        ''' </summary>
        Shared Function MoveCollection(sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds destination indexes, grown one element at a time with ReDim Preserve; it stays
            ' Nothing when no entry matches, which the intBufListCounter check guards.
            Dim dblBufListIndex() As Integer = Nothing
            Dim intBufListCounter As Integer = 0
            Dim intCurrentEntryCounter As Integer = 0
            With destList
                ' When intStartIndex is past the last index of destList, nothing is written
                ' and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case 2, 4
                                ReDim Preserve dblBufListIndex(intBufListCounter)
                                dblBufListIndex(intBufListCounter) = i
                                intBufListCounter = intBufListCounter + 1
                        End Select
                    Next
                    If intBufListCounter > 0 Then
                        For Each sourceElement As CTrackInfo In sourceList
                            Select Case sourceElement.EditFlag
                                Case 0, 1, 3
                                    ' Once every recorded slot is used, remaining source entries
                                    ' are dropped instead of reading past the end of the index
                                    ' buffer.
                                    If intCurrentEntryCounter >= intBufListCounter Then Exit For
                                    ' The existing destination object is modified directly, so the
                                    ' returned reference is not needed; its TrackSetting and
                                    ' counter lists are replaced, not merged.
                                    CTrack.ConvertItem(sourceElement, .Item(dblBufListIndex(intCurrentEntryCounter)))
                                    intCurrentEntryCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCurrentEntryCounter
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched; otherwise the fields below
        ''' are overwritten on the supplied or newly created object.
        ''' </summary>
        Shared Function ConvertItem(source As CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces whatever dest held
                ' before.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, TrackCounter is not assigned, so an overwritten
                ' entry keeps its previous counter.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim j As Integer = 0

                        ' Each list gets a fresh collection filled in source order, so a reused
                        ' destination never mixes old and new counters; the source lists are read
                        ' without a Nothing check.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(j), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(j), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(j), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(j), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(j), Nothing))
                        Next

                    End With
                End If
                ' The edit flag is mapped through Common.CCommon.GetEditFlag instead of being
                ' copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the scalar fields, then writes into the nested limit objects that dest already
        ''' exposes rather than creating them, and derives the V72 function-limit strings from the
        ''' V31 print and send flags.
        ''' </summary>
        Shared Function ConvertTrackSetting(source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If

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

                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimitの移送
                With .FunctionLimit
                    ' Colour printing allowed gives "All" whatever the black-and-white flag is;
                    ' only black-and-white gives "BlackOnly"; neither gives "Off". Example:
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy, print-send and
                    ' print to "BlackOnly".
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

                    ' The send side has no "Off" case: without colour sending, fax and scan are
                    ' limited to "BlackOnly" rather than disabled.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                'CustomPatternは現状非対応
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count; source must not be Nothing, since it is read without a
        ''' check.
        ''' </summary>
        Shared Function ConvertTypeCounter(source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
        ''' </summary>
        Shared Function ConvertSizeCounter(source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
