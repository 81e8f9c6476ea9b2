' Converts V63 track records, each made of a setting and counters, into their V32 counterparts and
' only reads the source objects. CreateCollection builds a fresh V32 list with one converted entry
' per source entry. MoveCollection instead reuses entries already in a V32 list and overwrites
' them in place. Both go through ConvertItem, which hands the nested parts to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter; each of these creates its target when given Nothing
' and otherwise fills the one passed in. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth

Namespace V63toV32.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Keeps source order and count; a Nothing entry in sourceList makes ConvertItem return
    ''' Nothing, and that Nothing is what gets added.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) _
    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection()

        For Each Item As CTrackInfo In sourceList
            destList.Add(ConvertItem(Item, Nothing))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses dest slots instead of adding items. The first pass picks slots at or after
    ''' intStartIndex flagged Appended or DELETED; the second fills them in order with source items
    ''' flagged Modified, Registered or DELETED. The return value is the number of slots
    ''' overwritten. Example: dest flags from intStartIndex [Appended, another flag, DELETED] give
    ''' slots [intStartIndex, intStartIndex+2]; three matching source items fill just those two and
    ''' 2 is returned. destList itself is never replaced, only its items.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer = 0
        Dim intIndex As Integer() = Nothing
        Dim intCount As Integer = 0

        Dim intLast As Integer

        With destList
            ' Returns 0 without touching destList when intStartIndex is past Count - 1.
            If intStartIndex <= .Count - 1 Then
                For intLast = intStartIndex To .Count - 1
                    Select Case .Item(intLast).EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DELETED
                            ' The index array grows by one element per selected slot, so intCount
                            ' always equals its length and its values rise in destList order.
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = intLast
                            intCount += 1
                    End Select
                Next

                If intCount > 0 Then
                    For Each Item As CTrackInfo In sourceList
                        Select Case Item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified,
                                 DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered,
                                 DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.DELETED
                                ' Once every collected slot is used, the remaining matching source
                                ' items are dropped; destList never grows.
                                If i >= intCount Then Exit For
                                ' ConvertItem writes into the existing slot object, so its return
                                ' value is not needed here.
                                ConvertItem(Item, .Item(intIndex(i)))
                                i += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return i
    End Function


    ''' <summary>
    ''' A given dest is overwritten in place, which lets callers reuse list entries; Nothing creates
    ''' a new V32 item. TrackSetting is always rebuilt as a new object, but TrackCounter is replaced
    ''' only when the source has one, so otherwise dest keeps the counter it already had.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) _
    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' source.TrackSetting is read without a Nothing check, so it must be set.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five counter lists is recreated and copied element by element in
                    ' source order; the source lists must exist because their Count is read
                    ' directly.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped by the shared GetEditFlag helper rather than assigned,
            ' because the V63 and V32 enums are different types.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV32.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies the plain setting fields, then recomputes the print and send permissions from the
    ''' FunctionLimit text values, overwriting the IsPrint and IsSend values copied just before.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting,
    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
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

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With source.FunctionLimit
                ' The order of precedence is "All", then "BlackOnly", then off. Any of the three
                ' print-related values being "All" enables both colour and black-and-white
                ' printing, even if another value is "BlackOnly". Example: EnableCopy2 =
                ' "BlackOnly" with EnablePrint2 = "All" gives both True; "BlackOnly" values alone
                ' give colour False and black-and-white True. Equals is called on the literal, so
                ' a Nothing value simply does not match.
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

                ' Colour sending is on only when fax sending or scanning is "All"; "BlackOnly" or
                ' any other value turns it off.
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
    ''' Copies the type and count into the given dest or into a new one; source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter,
    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for counters keyed by size code.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter,
    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
