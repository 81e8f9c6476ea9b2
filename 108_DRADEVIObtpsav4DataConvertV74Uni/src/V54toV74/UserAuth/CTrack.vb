' Converts user-authentication track records, each a setting block plus usage counters, from the
' V54 data objects into the V74 data objects. CreateCollection builds a new V74 list, and
' MoveCollection writes converted items into existing V74 slots chosen by edit flag. Both route
' every item through ConvertItem, which hands the setting block to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down unchanged
' and only alters three function-limit values in ConvertTrackSetting. Every member is Shared and
' no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V54toV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V54toV74.UserAuth
Public Class CTrack

#Region "Create List Information"

    ''' <summary>
    ''' Returns a new V74 list with one converted item per source item, in source order; an empty
    ''' source gives an empty list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim intRtn As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection()
        For Each itemProp As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a fresh V74 item. A Nothing
            ' source entry is added as Nothing, because ConvertItem returns Nothing for it.
            intRtn.Add(ConvertItem(itemProp, Nothing, IsMonochrome))
        Next
        Return intRtn
    End Function

#End Region

#Region "Move List Information"

    ''' <summary>
    ''' Overwrites existing V74 items in place instead of appending, and returns how many were
    ''' written. destList itself is never reassigned; only its elements change.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' Positions in destList that may receive data, collected in ascending order.
        Dim intListIndex As Integer() = Nothing
        Dim sourceCount As Integer = 0
        Dim destCount As Integer = 0
        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= destList.Count - 1 Then

            ' Example: destList has five items, intStartIndex is 2, and the flags at indexes 2, 3
            ' and 4 are Appended, Registered and Modified. intListIndex becomes {2, 4} and
            ' sourceCount becomes 2.
            For index As Integer = intStartIndex To destList.Count - 1
                Select Case destList(index).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended,
                         DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The array grows by one element for each matching position, and Preserve
                        ' keeps the positions already stored.
                        ReDim Preserve intListIndex(sourceCount)
                        intListIndex(sourceCount) = index
                        sourceCount = sourceCount + 1
                End Select
            Next
            ' With no Appended or Modified slot at or after intStartIndex, the source is not read
            ' and 0 is returned.
            If sourceCount > 0 Then

                ' The nth source item flagged None, Add or Edit is written onto the nth collected
                ' position. Qualifying items beyond the last slot are not converted.
                For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In sourceList
                    Select Case sourceItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered,
                             DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended,
                             DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Continuing the example, if three source items qualify, the first two
                            ' go to destList(2) and destList(4). The loop then stops, and the
                            ' method returns 2.
                            If destCount >= sourceCount Then Exit For
                            ' ConvertItem fills the existing destination object, so its EditFlag
                            ' is replaced by the one derived from the source item.
                            ConvertItem(sourceItem, destList(intListIndex(destCount)), IsMonochrome)
                            destCount = destCount + 1
                    End Select
                Next
            End If
        End If
        ' Equals the number of slots filled, which is never more than the number of slots
        ' collected.
        Return destCount
    End Function

#End Region

#Region "Convert Item"

    ''' <summary>
    ''' Convert item
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing, and a supplied dest is left untouched.
        If source Is Nothing Then Return Nothing
        ' A supplied dest is filled in place and returned, and otherwise a new item is created.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        With dest
            ' Passing Nothing always builds a new setting object rather than reusing the one dest
            ' holds. ConvertTrackSetting reads source fields without a null check, so
            ' source.TrackSetting is expected to be set.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, dest keeps whatever TrackCounter it already
            ' had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim itemindex As Integer = 0
                    ' Each of the five counter lists is rebuilt from empty, so reusing a dest
                    ' never leaves old entries behind. Entries keep their source order.
                    .TotalCounterList = New CTypeCounterCollection()

                    For itemindex = 0 To (source.TrackCounter.TotalCounterList.Count() - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(itemindex), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection()

                    For itemindex = 0 To (source.TrackCounter.CopyCounterList.Count() - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(itemindex), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection()

                    For itemindex = 0 To (source.TrackCounter.PrintCounterList.Count() - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(itemindex), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection()

                    For itemindex = 0 To (source.TrackCounter.ScanFaxCounterList.Count() - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(itemindex), Nothing))
                    Next
                    .TotalSizeCounterList = New CSizeCounterCollection()

                    For itemindex = 0 To (source.TrackCounter.TotalSizeCounterList.Count() - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(itemindex), Nothing))
                    Next
                End With
            End If
            ' The edit flag is mapped between the two enum types through CCommon rather than
            ' copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the setting values field by field. The nested groups are written into the sub-objects
    ''' that dest already holds, not replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        ' ByRef means a newly created object is also handed back through the caller's variable.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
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
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' On a colour device the three values are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, "BlackOnly" becomes "All" and any other value passes
                    ' through. For example, EnableCopy2 "BlackOnly" gives "All" when IsMonochrome
                    ' is True, and stays "BlackOnly" when it is False.
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' The scan and fax-send values are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and its count. Callers in this class pass Nothing, so a new V74
    ''' counter is always created.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but the count is keyed by SizeCode instead of a counter
    ''' type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region
End Class
End Namespace
