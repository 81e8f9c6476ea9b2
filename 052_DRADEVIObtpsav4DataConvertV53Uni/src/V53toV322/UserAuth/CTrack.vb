' Converts V53 user-auth track records, made of settings plus usage counters, into their V322
' counterparts. CreateCollection builds a new list by calling ConvertItem once per item.
' MoveCollection instead writes converted items over reusable slots of an already filled V322
' list, starting at a given index. ConvertItem hands the setting to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through
' Common.CCommon.GetEditFlag. Each helper accepts Nothing as dest and allocates a new object in
' that case, so the same code serves both creating and overwriting.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V53toV322.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Items are converted in source order, one output per input. A Nothing source item adds a
        ''' Nothing entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection
            Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo

            For Each item In sourceList
                sourceItem = item
                destList.Add(ConvertItem(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many slots were overwritten. Slots are the destList entries from
        ''' intStartIndex on whose V322 EditFlag is Appended or Deleted. Source items flagged
        ''' Registered, Modified or Deleted fill them in ascending order, each converted in place
        ''' into the existing object. Example: indices 2 to 5 flagged Appended, Registered, Deleted,
        ''' Appended give slots 2, 4 and 5. Sources Registered, Appended, Modified, Deleted,
        ''' Registered then fill 2, 4 and 5, and the fifth source ends the loop, so 3 is returned.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intValidArr() As Integer = Nothing
            Dim intValidCount As Integer = 0
            Dim intIndex As Integer = 0

            With destList
                ' Filling runs only when intStartIndex is at most the last index of destList.
                ' Otherwise nothing is written and 0 is returned.
                If (intStartIndex < .Count) Then
                    For intCounter As Integer = intStartIndex To .Count - 1
                        If .Item(intCounter).EditFlag = CEnumDefine.EEditFlag.Appended _
                        OrElse .Item(intCounter).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                            ' The index array grows by one element per matching slot. It stays
                            ' Nothing when no slot is found, and the intValidCount check below
                            ' keeps it from being read in that case.
                            ReDim Preserve intValidArr(intValidCount)
                            intValidArr(intValidCount) = intCounter
                            intValidCount = intValidCount + 1
                        End If
                    Next

                    If (intValidCount > 0) Then
                        Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo

                        For Each item In sourceList
                            sourceItem = item
                            Select Case sourceItem.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The capacity test sits inside the accepted-flag case, so
                                    ' skipped source items never end the loop early. Source items
                                    ' beyond the slot count are left unconverted.
                                    If intIndex >= intValidCount Then Exit For
                                    ' The existing list entry is passed as dest and its fields are
                                    ' overwritten, so destList keeps its Count and order.
                                    ConvertItem(sourceItem, .Item(intValidArr(intIndex)))
                                    intIndex = intIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest, or
        ''' a new CTrackInfo when dest is Nothing, and returns it. TrackSetting is always replaced
        ''' by a newly built object. TrackCounter is replaced only when the source has one, so an
        ''' overwritten slot keeps its earlier counters when the source counter is Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, Optional ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo = Nothing) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If

            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter with new lists is created, so counter entries already on a
                    ' reused dest are discarded, not merged.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0

                        '  Convert Total Counter List
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each source list is copied index by index in the same order. The source
                        ' lists must not be Nothing, since their Count is read without a check.
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        '  Convert Copy Counter List
                        .CopyCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        '  Convert Print Counter List
                        .PrintCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        '  Convert ScanFax Counter List
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        '  Convert Total Size Counter List
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertItem always passes Nothing here, so a new V322 setting is allocated on each call.
        ''' Nested groups such as TotalPrint are written through With without being created here, so
        ''' they must already exist on that object. The IsPrint and IsSend values copied below are
        ''' later overridden by the FunctionLimit rules.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As CTrackSetting
            If dest Is Nothing Then
                dest = New CTrackSetting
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

                ' The V53 string switches decide the V322 print and colour-send booleans. 'All' on
                ' copy, print-send or print enables both colour and black-and-white printing.
                ' Otherwise, 'BlackOnly' on any of them enables black-and-white only, and anything
                ' else, including Nothing, disables both. Example: EnableCopy2 'BlackOnly' with
                ' EnablePrint2 'All' takes the first branch and enables both.
                With source.FunctionLimit
                    '  [Print]
                    If "All".Equals(.EnableCopy2) _
                    OrElse "All".Equals(.EnablePrintSend2) _
                    OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) _
                    OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                    OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    '  [Send Color]
                    If "All".Equals(.EnableFaxSend2) _
                    OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and value into dest, allocating dest when it is Nothing. ConvertItem
        ''' passes a literal Nothing, so it simply uses the returned new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by paper size code instead of
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
