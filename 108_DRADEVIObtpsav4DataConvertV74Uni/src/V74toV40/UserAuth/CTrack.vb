' Converts user-authentication track records from the V74 data objects into their V40
' counterparts. CreateCollection builds a fresh V40 list, while MoveCollection overwrites slots in
' an existing V40 list. Both route each track through ConvertItem. ConvertItem in turn delegates
' the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every converter either fills a destination object passed in or creates one
' when given Nothing, and returns it.
Namespace V74toV40.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Produces one V40 entry per source entry, in source order, each a newly created object. A
    ''' Nothing entry in the source becomes a Nothing entry in the result, because ConvertItem
    ''' returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Returns how many destination slots were overwritten, from 0 up to the number of qualifying
    ''' slots. The list itself is modified in place and never replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim idx As Integer()
        Dim i As Integer
        Dim index As Integer = 0
        Dim cc As Integer = 0

        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= (destList.Count - 1) Then
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = destList
            With dest
                ' First pass records the positions of Deleted or Modified slots from intStartIndex
                ' onward. For example, with flags [Registered, Deleted, Modified, Deleted] and
                ' intStartIndex 1, idx becomes {1, 2, 3} and index becomes 3.
                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve idx(index)
                            idx(index) = i
                            index = index + 1
                    End Select
                Next
                ' idx is only allocated by the ReDim above, so it is read only when at least one
                ' slot qualified.
                If index > 0 Then
                    ' Source items flagged INVALID, ADD or REFERENCE fill the recorded slots one
                    ' by one, in source order. Qualifying items beyond the last slot are not
                    ' converted.
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                If cc >= index Then Exit For
                                ' The return value is discarded, so the conversion reaches the
                                ' list only through the existing object passed in as dest.
                                ' Continuing the example, if only two source items qualify, slots
                                ' 1 and 2 are overwritten, slot 3 keeps its old contents, and 2 is
                                ' returned.
                                ConvertItem(item, .Item(idx(cc)))
                                cc = cc + 1
                        End Select
                    Next
                End If
            End With
        End If

        Return cc

    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing

        ' When dest is given, its members are overwritten in place rather than a copy being made.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing means the settings object is always newly created and replaces any
            ' previous one on dest.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left as it was. For a reused
            ' dest, that means it keeps its earlier counter.
            If Not (source.TrackCounter Is Nothing) Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    ' Each counter list is rebuilt from empty, so converted entries keep the
                    ' source order and no entries from an earlier value survive.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped between the two enum types through the shared helper rather
            ' than copied directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV40.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a newly created object is also handed back through the caller's
        ' variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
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
        End With

        ' This overrides the IsPrint values copied above. If any of the three print-related
        ' functions is "All", both colour and black-and-white printing are enabled. Otherwise,
        ' "BlackOnly" in any of them enables black-and-white only, and anything else disables
        ' both. "All" is tested first, so copy "BlackOnly" with print "All" still enables colour.
        ' "All".Equals returns False for a Nothing value, so an unset function counts as neither.
        With source.FunctionLimit
            If ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2)) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2)) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Colour sending is enabled only when fax send or scan is exactly "All". The
            ' comparison is case-sensitive.
            If ("All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2)) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If

        End With
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. A Nothing dest is replaced by a new object, which is also
    ''' returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count onto dest, creating it first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
