' Converts tracking records, with their settings and usage counters, from V32 data objects into
' V53 ones. CreateCollection converts every source entry into a new list. MoveCollection instead
' overwrites Appended or Modified destination slots, from a start index onward, with qualifying
' source entries taken in order. Both go through ConvertItem, which builds the setting with
' ConvertTrackSetting and rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter. ConvertTrackSetting also derives the V53 function-limit strings from the V32
' print and send permissions and switches the custom patterns off.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V32toV53.UserAuth
    ''' <summary>
    ''' Has only shared members and no fields, so conversions share no state between calls.
    ''' </summary>
    Public Class CTrack
        '***********************************************************************
        ' Function   : CreateCollection
        ' Parameters : Device.UserAuth.CTrackInfoCollection
        ' Return     : Device.UserAuth.CTrackInfoCollection
        ' Descriptin : Convert from Device.UserAuth.CTrackInfoCollection to Device.UserAuth.CTrackInfoCollection
        '***********************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' No entry is filtered out here: each source item yields one converted item in the
            ' same order, and an empty source gives an empty list.
            Dim newList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            For Each mItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                ' A null destination makes ConvertItem allocate the new V53 item and return it.
                newList.Add(CTrack.ConvertItem(mItem, Nothing))
            Next

            Return newList
        End Function

        '***********************************************************************
        ' Function   : MoveCollection
        ' Parameters : Device.UserAuth.CTrackInfoCollection
        '              Device.UserAuth.CTrackInfoCollection
        '              Integer : Start Index
        ' Return     : Integer : Start Index for next move
        ' Descriptin : Move the input collection to destination collection
        '***********************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Destination indices to overwrite, grown with ReDim Preserve as matching slots are
            ' found in ascending order.
            Dim orgIndex() As Integer = Nothing
            Dim intOrgListCount As Integer = 0
            ' Number of slots filled so far; it is returned as the count of overwritten slots.
            Dim intListCount As Integer = 0

            With destList
                ' The scan runs only while the start index is at most the last index of destList;
                ' otherwise nothing is converted and 0 is returned.
                If intStartIndex < destList.Count Then
                    '===========================================================================
                    ' Create a orginal index array for result list
                    ' Get the index in destList where EditFlag = insert/updated for update the value from targetList later
                    '===========================================================================
                    For i = intStartIndex To (destList.Count - 1)
                        ' Example: with Count 4, intStartIndex 1 and flags Modified, Registered,
                        ' Appended at indices 1 to 3, orgIndex becomes {1, 3}.
                        Select Case destList(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve orgIndex(intOrgListCount)
                                orgIndex(intOrgListCount) = i
                                intOrgListCount += 1
                        End Select
                    Next

                    '===========================================================================
                    ' Convert the value from targetList to destList
                    '===========================================================================
                    If intOrgListCount > 0 Then
                        ' Source entries that are Appended, Modified or Registered fill the
                        ' collected slots in order; with {1, 3}, the first two such entries go to
                        ' slots 1 and 3, a third ends the loop, and 2 is returned.
                        For Each mItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case mItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered

                                    '===========================================================================
                                    ' Convert the related values
                                    '===========================================================================
                                    If intListCount >= intOrgListCount Then Exit For
                                    ' The existing item is passed, so ConvertItem updates it in
                                    ' place and its returned reference is not needed.
                                    CTrack.ConvertItem(mItem, destList.Item(orgIndex(intListCount)))

                                    intListCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intListCount
        End Function

        '***********************************************************************
        ' Function   : ConvertItem
        ' Parameters : Device.UserAuth.CTrackInfo
        '              Device.UserAuth.CTrackInfo
        ' Return     : Device.UserAuth.CTrackInfoes
        ' Descriptin : Convert from Device.UserAuth.CTrackInfo to Device.UserAuth.CTrackInfo
        '***********************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' A null source yields Nothing and leaves dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal here, so a newly created item reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' TrackSetting is always replaced by a new object built from the source, never
                ' filled in place.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's existing TrackCounter is left
                ' as it was.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each counter list is rebuilt from scratch, which discards any earlier
                        ' destination counts; every list in the source counter must be non-null.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies a size code
                        ' rather than a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Maps the edit flag through CCommon.GetEditFlag, so a reused slot takes the state
                ' of its source entry.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '***********************************************************************
        ' Function   : ConvertTrackSetting
        ' Parameters : Device.UserAuth.Parameter.CTrackSetting
        '            : Device.UserAuth.Parameter.CTrackSetting
        ' Return     : Device.UserAuth.Parameter.CTrackSetting
        ' Descriptin : Convert from Device.UserAuth.Parameter.CTrackSetting to Device.UserAuth.Parameter.CTrackSetting
        '***********************************************************************
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' Creates dest when it is null, copies the plain setting fields, then derives V53
            ' values that the V32 source does not carry.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                '----------------------------------
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '----------------------------------
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '----------------------------------
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '----------------------------------
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '----------------------------------
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '----------------------------------
                With .FunctionLimit
                    ' The print permissions decide copy, print-send and print: colour allowed
                    ' gives All whatever the black-and-white value, black-and-white only gives
                    ' BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint False with
                    ' BwPrint.IsPrint True sets all three to BlackOnly.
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
                    ' Fax send and scan never become Off: a permitted colour send gives All, and
                    ' anything else gives BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                '----------------------------------
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled, whatever the source holds.
                    .IsEnable = False
                End With
                '----------------------------------
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is null; because dest
        ''' is ByRef, a caller passing a variable gets the new object back.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating dest when it is null; because dest is
        ''' ByRef, a caller passing a variable gets the new object back.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
