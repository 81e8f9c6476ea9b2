' Converts user-authentication track records from the V74 data objects to the V42 data objects.
' CreateCollection builds a new V42 collection by converting each source item. MoveCollection
' instead overwrites existing V42 entries flagged Modified or DELETED, pairing them in order with
' source items flagged Appended, CHANGED or DELETED. ConvertItem does the per-item copy, handing
' the setting to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' Each converter builds its destination when given Nothing, so callers can either fill a fresh
' object or update one in place.
Imports PluginInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Namespace V74toV42.UserAuth
''' <summary>
''' All members are Shared and no state is kept between calls.
''' </summary>
Public Class CTrack
#Region "API"
#Region "Solid"

    '/// <summary>
    '/// CollectionСRUD 
    '/// </summary>
    '/// <param name="sourceList">Source collection object</param>
    '/// <returns>Destination collection object</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DataObjectV42.Device.UserAuth.CTrackInfoCollection


        ' The result is always a new collection, and each item is freshly created because Nothing
        ' is passed as dest. A Nothing entry in sourceList adds Nothing, since ConvertItem returns
        ' Nothing for it.
        Dim destList As New CTrackInfoCollection


        For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next

        Return destList
    End Function

    '/// <summary>
    '/// CollectionСRUD 
    '/// </summary>
    '/// <param name="sourceList">Source collection object</param>
    '/// <param name="destList">Dest collection object</param>
    '/// <param name="intStartIndex">Start index of dest collection </param>
    '/// <returns>Number of moved items</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' arrIndex holds the dest positions that may be overwritten and grows one slot at a time
        ' through ReDim Preserve.
        Dim arrIndex() As Integer = Nothing
        Dim intSameArrCount As Integer = 0
        Dim intCount As Integer = 0

        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If (intStartIndex <= destList.Count - 1) Then

            ' Example: intStartIndex 1 with dest flags [Modified, Modified, other, DELETED] gives
            ' arrIndex = {1, 3} and intSameArrCount = 2; index 0 is never examined.
            For intLoop As Integer = intStartIndex To destList.Count - 1
                Select Case destList.Item(intLoop).EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DELETED
                        ReDim Preserve arrIndex(intSameArrCount)
                        arrIndex(intSameArrCount) = intLoop
                        intSameArrCount += 1
                End Select
            Next

            If (intSameArrCount > 0) Then

                ' Source items with other flags are skipped and use up no slot, so the k-th
                ' qualifying source item goes to the k-th collected dest index.
                For Each item As DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
                    Select Case (item.EditFlag)
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.CHANGED, _
                             DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DELETED

                            ' Stops once every slot is filled and drops the remaining qualifying
                            ' source items; with slots {1, 3} and three qualifying items, only the
                            ' first two are written and 2 is returned.
                            If intCount >= intSameArrCount Then Exit For
                            ' The return value is ignored because ConvertItem writes into the dest
                            ' object it is handed, so the collection's entry is changed in place.
                            ConvertItem(item, destList.Item(arrIndex(intCount)))
                            intCount += 1
                    End Select
                Next

            End If
        End If
        ' Counts the dest entries actually overwritten; this is 0 when no slot was found or no
        ' source item qualified.
        Return (intCount)
    End Function

#End Region
#End Region

#Region "function"

    '/// <summary>
    '/// Copy the contents of the DO of Unity to the related DO of Unity.
    '/// </summary>
    '/// <param name="source">DO that you want to copy(Unity)</param>
    '/// <param name="dest">Copy Destination DO(Unity)</param>
    '/// <returns>Copy Destination DO(Unity)</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV42.Device.UserAuth.CTrackInfo) As DataObjectV42.Device.UserAuth.CTrackInfo

        ' A Nothing source returns Nothing and leaves any passed dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' trackSetting
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' trackCounter
            If Not (source.TrackCounter Is Nothing) Then
                ' TrackCounter is rebuilt rather than merged. When the source has no counter,
                ' dest's existing TrackCounter is left as it was.
                .TrackCounter = New CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim j As Integer = 0
                    ' Total
                    .TotalCounterList = New CTypeCounterCollection
                    For j = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(j), Nothing))
                    Next
                    ' Copy
                    .CopyCounterList = New CTypeCounterCollection
                    For j = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(j), Nothing))
                    Next
                    ' Print
                    .PrintCounterList = New CTypeCounterCollection
                    For j = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(j), Nothing))
                    Next
                    ' Scan/Fax
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For j = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(j), Nothing))
                    Next

                    ' Size
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For j = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(j), Nothing))
                    Next

                End With
            End If

            ' The flag goes through Common.CCommon.GetEditFlag because the V74 and V42 edit-flag
            ' enums are separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    '/// <summary>
    '/// Copy the contents of the DO of Unity to the related DO of Unity.
    '/// </summary>
    '/// <param name="source">DO that you want to copy(Unity)</param>
    '/// <param name="dest">Copy Destination DO(Unity)</param>
    '/// <returns>Copy Destination DO(Unity)</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so when it is Nothing the caller's variable also receives the new object.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' TotalPrint and the other sub-objects are filled in place, not created here, so a new
            ' dest relies on what its own construction supplies for them.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values copied here are overwritten further down by the FunctionLimit
                ' rules.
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

                ' "All" in any of the three copy or print fields wins. For example, EnableCopy2 =
                ' "BlackOnly" with EnablePrint2 = "All" still enables both colour and
                ' black-and-white printing. Only when no field is "All" but one is "BlackOnly"
                ' does colour go off while black-and-white stays on. Any other value, including
                ' Nothing, for which String.Equals returns False, disables both.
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

                ' Colour sending is enabled only when fax send or scan is "All"; the IsSend value
                ' copied above is always replaced by this result.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With


        End With

        Return (dest)

    End Function


    '/// <summary>
    '/// Copy the contents of the DO of Unity to the related DO of Unity.
    '/// </summary>
    '/// <param name="source">DO that you want to copy(Unity)</param>
    '/// <param name="dest">Copy Destination DO(Unity)</param>
    '/// <returns>Copy Destination DO(Unity)</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ' Same create-if-Nothing rule as the other converters; only the counter type and count are
        ' carried over.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return (dest)

    End Function


    '/// <summary>
    '/// Copy the contents of the DO of Unity to the related DO of Unity.
    '/// </summary>
    '/// <param name="source">DO that you want to copy(Unity)</param>
    '/// <param name="dest">Copy Destination DO(Unity)</param>
    '/// <returns>Copy Destination DO(Unity)</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ' Copies just the size code and count into a new or existing V42 size counter.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return (dest)

    End Function

#End Region

End Class
End Namespace
