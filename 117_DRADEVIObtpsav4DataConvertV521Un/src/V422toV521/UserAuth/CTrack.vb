' Converts user-auth track records from the V422 data objects to the V521 ones. CreateCollection
' builds a fresh V521 collection. MoveCollection instead writes converted source records over
' existing destination entries whose flag is Modified or Deleted. Both go through ConvertItem,
' which calls ConvertTrackSetting for the settings and ConvertTypeCounter or ConvertSizeCounter
' for each counter. ConvertTrackSetting also derives the V521 function-limit strings from the old
' print and send flags, depending on whether the device is monochrome. All members are shared, so
' no state is kept between calls.
Imports KoanFW = DRADEVIO.bt.psa.v4.DataObjectV422
Imports KoanFWV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports KoanFWCommon = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521.Common.CCommon

Namespace V422toV521.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Change to Destination Collection Type
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As KoanFW.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As KoanFWV521.Device.UserAuth.CTrackInfoCollection
            Dim TrackInfoList As KoanFWV521.Device.UserAuth.CTrackInfoCollection = New KoanFWV521.Device.UserAuth.CTrackInfoCollection

            ' Each source item yields exactly one entry, so the result keeps the source's count
            ' and order; a Nothing item is added as Nothing because ConvertItem returns Nothing
            ' for it.
            For Each TrackInfo As KoanFW.Device.UserAuth.CTrackInfo In sourceList
                TrackInfoList.Add(ConvertItem(TrackInfo, Nothing, IsMonochrome))
            Next

            Return TrackInfoList
        End Function

        ''' <summary>
        ''' Reuses destination entries from intStartIndex onward whose flag is Modified or Deleted,
        ''' overwriting them in place with converted source items, and returns how many were
        ''' overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As KoanFW.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As KoanFWV521.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i, j As Integer
            Dim DeleteList As Integer() = Nothing

            j = 0
            Dim MoveItemCount As Integer = 0

            With destList
                ' Returns 0 and leaves destList untouched unless intStartIndex is at most Count - 1,
                ' so a start index past the last item does nothing.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1 Step 1
                        Select Case .Item(i).EditFlag
                            Case KoanFWV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            KoanFWV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve grows the index list by one per match, keeping
                                ' the collected indices in ascending order; j ends as the number
                                ' of reusable slots.
                                ReDim Preserve DeleteList(j)
                                DeleteList(j) = i
                                j = j + 1
                        End Select
                    Next i

                    If j > 0 Then
                        ' Source items flagged Create, None or Update fill the collected slots in
                        ' order. Delete items are skipped and use no slot. Once the slots are used
                        ' up, the remaining qualifying source items are not written.
                        For Each TrackInfo As KoanFW.Device.UserAuth.CTrackInfo In sourceList
                            Select Case TrackInfo.EditFlag
                                Case KoanFW.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                KoanFW.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                KoanFW.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Checked before converting, so at most j source items are
                                    ' written and DeleteList is never read past its end. Example:
                                    ' with intStartIndex 2 and destination flags Modified, another
                                    ' flag, Deleted at indices 2, 3, 4, DeleteList is {2, 4}.
                                    ' Source items flagged Appended, Registered, Modified then
                                    ' fill indices 2 and 4, the third stops the loop, and 2 is
                                    ' returned.
                                    If MoveItemCount >= j Then Exit For
                                    ' The return value is ignored because ConvertItem fills the
                                    ' passed destination object in place; the entry keeps its
                                    ' position, but its flag becomes the mapped source flag.
                                    ConvertItem(TrackInfo, .Item(DeleteList(MoveItemCount)), IsMonochrome)
                                    MoveItemCount += 1
                            End Select
                        Next
                    End If
                End If
                Return MoveItemCount
            End With
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it; a Nothing
        ''' source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KoanFW.Device.UserAuth.CTrackInfo, ByVal dest As KoanFWV521.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As KoanFWV521.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New KoanFWV521.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' Nothing is passed as the destination, so the setting is always a newly built
                ' object and a reused dest loses its previous setting instance.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had,
                ' which matters for entries reused by MoveCollection; otherwise a new counter
                ' object is built.
                If source.TrackCounter Is Nothing Then
                Else
                    .TrackCounter = New KoanFWV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each of the five counter lists is replaced with a new collection and
                        ' refilled item by item, so the destination ends with exactly the source's
                        ' entries; the source lists must not be Nothing.
                        .TotalCounterList = New KoanFWV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New KoanFWV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New KoanFWV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New KoanFWV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New KoanFWV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With

                End If

                ' The V422 flag is mapped to the V521 enum through the common helper rather than
                ' cast directly.
                .EditFlag = KoanFWCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the settings into dest, created when Nothing and handed back through ByRef, and
        ''' returns it. source is read without a Nothing check, so it and its nested TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects must be set.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As KoanFW.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As KoanFWV521.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As KoanFWV521.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New KoanFWV521.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Nested values are copied field by field into dest's own nested objects, since
                ' the V422 and V521 types differ.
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

                'V40 add
                With .FunctionLimit
                    'remove columns on V521 FunctionLimit 
                    'but stored data from previous environment is used conveniently.

                    If Not IsMonochrome Then
                        ' On a colour device, colour permission wins: copy, scan and print become
                        ' All whenever ColorPrint.IsPrint is set, whatever BwPrint says. Otherwise
                        ' BwPrint alone picks BlackOnly or Off. Example: ColorPrint off and
                        ' BwPrint on gives BlackOnly for all three.
                        If source.ColorPrint.IsPrint Then
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "All"
                                .EnableScan2 = "All"
                                .EnablePrint2 = "All"

                            Else
                                .EnableCopy2 = "All"
                                .EnableScan2 = "All"
                                .EnablePrint2 = "All"
                            End If
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                                .EnableScan2 = "BlackOnly"
                                .EnablePrint2 = "BlackOnly"

                            Else
                                .EnableCopy2 = "Off"
                                .EnableScan2 = "Off"
                                .EnablePrint2 = "Off"
                            End If
                        End If

                        ' Fax send and print send never become Off here; without colour send they
                        ' fall back to BlackOnly.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are All
                        ' unconditionally. ColorSend.IsSend drives scan as well as fax send, so
                        ' scan follows the send flag here instead of the print flags.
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

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' Custom patterns are switched off in every case, since no source value is
                    ' read for them.
                    .IsEnable = False
                End With

                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies type and count. dest is ByRef, so a caller passing a Nothing variable receives
        ''' the new object in it as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As KoanFW.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As KoanFWV521.Device.UserAuth.Parameter.CTypeCounter) As KoanFWV521.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New KoanFWV521.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As KoanFW.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As KoanFWV521.Device.UserAuth.Parameter.CSizeCounter) As KoanFWV521.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New KoanFWV521.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
