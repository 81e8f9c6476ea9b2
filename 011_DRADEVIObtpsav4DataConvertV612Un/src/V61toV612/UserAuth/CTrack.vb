' Converts user-authentication track records, made of track settings and per-track counters, from
' the V61 data objects into the V612 data objects. CreateCollection builds a new V612 collection
' from a whole source list. MoveCollection instead writes converted source items into existing
' destination entries whose edit flag marks them as appended or modified. Both go through
' ConvertItem, which builds the setting with ConvertTrackSetting and rebuilds each counter list
' with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and only
' ConvertTrackSetting acts on it.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V61toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DataObjV61Dev = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DataObjV61DevParam = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DataObjV61DevPub = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjV612Dev = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DataObjV612DevParam = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DataObjV612DevPub = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V61toV612.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and keeps no state, so each call works only on the objects
    ''' passed to it.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Keeps source order and converts every item into a new V612 object, because Nothing is
        ''' passed as the destination. A Nothing item in the source is still added, as a Nothing
        ''' entry, because ConvertItem returns Nothing for it. An empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjV61Dev.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjV612Dev.CTrackInfoCollection
            Dim dataList As New DataObjV612Dev.CTrackInfoCollection()

            Dim item As DataObjV61Dev.CTrackInfo
            For Each item In sourceList
                dataList.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return dataList
        End Function

        ''' <summary>
        ''' Works in two passes. It first collects the indexes of destination entries from
        ''' intStartIndex onward flagged Appended or Modified. It then overwrites those entries, in
        ''' index order, with converted source items flagged Registered, Appended or Modified.
        ''' Returns how many entries were overwritten. Example: destination flags Appended, some
        ''' other flag, Modified with start 0 give slots 0 and 2. Three eligible source items then
        ''' update entries 0 and 2 from the first two items, and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjV61Dev.CTrackInfoCollection, ByRef destList As DataObjV612Dev.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' Starts as Nothing and grows by one element per matching slot, with
            ' intEditFlagIndexCount holding its length.
            Dim intEditFlagIndex() As Integer = Nothing
            Dim intEditFlagIndexCount As Integer = 0
            Dim intCount As Integer = 0

            Dim itemSourceList As DataObjV61Dev.CTrackInfo

            With destList
                ' Returns 0 without converting anything when the start index is past the last
                ' destination index.
                If intStartIndex > ((.Count) - 1) Then Return intCount

                For i = intStartIndex To (.Count - 1)
                    Select Case .Item(i).EditFlag
                        Case DataObjV612DevPub.CEnumDefine.EEditFlag.Appended, DataObjV612DevPub.CEnumDefine.EEditFlag.Modified
                            ' Resizing to upper bound intEditFlagIndexCount adds exactly one
                            ' element and keeps the indexes already stored.
                            ReDim Preserve intEditFlagIndex(intEditFlagIndexCount)
                            intEditFlagIndex(intEditFlagIndexCount) = i
                            intEditFlagIndexCount = intEditFlagIndexCount + 1
                    End Select
                Next

                ' With no eligible slot, the function returns 0 before reading the source, so
                ' nothing is converted.
                If intEditFlagIndexCount <= 0 Then Return intCount

                For Each itemSourceList In sourceList
                    ' Source items with any other flag are skipped and do not use up a slot.
                    Select Case itemSourceList.EditFlag
                        Case DataObjV61DevPub.CEnumDefine.EEditFlag.Registered, _
                             DataObjV61DevPub.CEnumDefine.EEditFlag.Appended, _
                             DataObjV61DevPub.CEnumDefine.EEditFlag.Modified

                            ' Source items are paired with the collected destination slots by
                            ' position. The first convertible source item updates the first New or
                            ' Modify slot, and so on. Source items beyond the slots are not
                            ' moved.
                            If intCount >= intEditFlagIndexCount Then Exit For
                            ' Passing the existing destination entry makes ConvertItem update that
                            ' object in place, so the returned reference is not needed.
                            Call CTrack.ConvertItem(itemSourceList, .Item(intEditFlagIndex(intCount)), IsMonochrome)
                            intCount = intCount + 1
                    End Select
                Next
            End With

            Return intCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it. When the source has no TrackCounter, the destination's
        ''' TrackCounter is left as it was.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjV61Dev.CTrackInfo, ByVal dest As DataObjV612Dev.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjV612Dev.CTrackInfo
            Dim i As Integer

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjV612Dev.CTrackInfo()

            With dest
                ' Nothing is passed as the destination, so a fresh setting object always replaces
                ' the one already on dest rather than being updated.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object replaces any existing one, so counters are never
                    ' merged. The five source lists below are read without a Nothing check.
                    .TrackCounter = New DataObjV612DevParam.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New DataObjV612DevParam.CTypeCounterCollection()
                        ' Each list loop runs zero times for an empty source list, leaving the new
                        ' collection empty.
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjV612DevParam.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjV612DevParam.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjV612DevParam.CTypeCounterCollection()
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjV612DevParam.CSizeCounterCollection()
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The V61 and V612 edit flags are separate enum types, so the value is translated
                ' through CCommon rather than assigned.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjV61DevParam.CTrackSetting, ByRef dest As DataObjV612DevParam.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjV612DevParam.CTrackSetting
            ' dest is ByRef, so a setting created here is also handed back through the caller's
            ' variable. source and the nested groups on dest (TotalPrint, BwPrint, ColorPrint,
            ' ColorSend, BoxNumberLimit, FunctionLimit) must not be Nothing. The With blocks write
            ' into those existing sub-objects without creating them.
            If dest Is Nothing Then dest = New DataObjV612DevParam.CTrackSetting()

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On a color device the three limits are copied unchanged. On a monochrome
                    ' device a "BlackOnly" value becomes "All" and any other value passes through.
                    ' Example: EnableCopy2 "BlackOnly" becomes "All" when IsMonochrome is True and
                    ' stays "BlackOnly" when it is False.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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

                    ' These two limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. When dest is Nothing, a new object is created and
        ''' also returned through the ByRef argument. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjV61DevParam.CTypeCounter, ByRef dest As DataObjV612DevParam.CTypeCounter) As DataObjV612DevParam.CTypeCounter
            If dest Is Nothing Then dest = New DataObjV612DevParam.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count. A new object is
        ''' created when dest is Nothing, and source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjV61DevParam.CSizeCounter, ByRef dest As DataObjV612DevParam.CSizeCounter) As DataObjV612DevParam.CSizeCounter
            If dest Is Nothing Then dest = New DataObjV612DevParam.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
