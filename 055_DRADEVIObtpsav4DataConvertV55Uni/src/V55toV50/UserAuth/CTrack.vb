' Copies track records, which hold access settings and usage counters, from v0 objects into v1
' objects, either as a new collection or by overwriting free slots of an existing one.
' CreateCollection and MoveCollection both send each record through ConvertItem. ConvertItem
' builds the setting through ConvertTrackSetting and rebuilds each counter list through
' ConvertTypeCounter or ConvertSizeCounter. Edit flags are mapped through c0.GetEditFlag. When the
' target is monochrome and the option does not force colour, "All" copy, print and print-send
' limits become "BlackOnly".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports v0 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports v1 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports e0 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports e1 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports c0 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.Common.CCommon
Namespace V55toV50.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Builds a new v1 collection with one entry per source item, in source order. Each entry
        ''' is a new object because dest is passed as Nothing, and a Nothing source item adds a
        ''' Nothing entry, since ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v0.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v1.CTrackInfoCollection
            Dim result As New v1.CTrackInfoCollection
            Dim item As v0.CTrackInfo
            For Each item In sourceList
                result.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Returns how many records were written into free slots of destList. A slot is free when
        ''' its flag is Deleted or NotRegistered and its index is intStartIndex or later. Only
        ''' Registered, Appended or Modified source items are moved, and skipped items use no slot.
        ''' Example: free slots at 3 and 5, and source flags Registered, Deleted, Modified,
        ''' Appended. Item one goes to 3, item two is skipped, item three goes to 5, and item four
        ''' stops the loop, so the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v0.CTrackInfoCollection, ByRef destList As v1.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i, slotCount As Integer
            Dim slotIndexes() As Integer = Nothing
            slotCount = 0
            Dim moved As Integer = 0
            Dim item As v0.CTrackInfo
            With destList
                ' Scanning runs only when the start index is at or before the last entry, so a start
                ' index past the last index moves nothing.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case e1.EEditFlag.Deleted, e1.EEditFlag.NotRegistered
                                ' ReDim Preserve grows the array by one element per free slot and
                                ' keeps the indexes already stored. The array stays Nothing when
                                ' no slot is found, which is why slotCount is checked before it is
                                ' read.
                                ReDim Preserve slotIndexes(slotCount)
                                slotIndexes(slotCount) = i
                                slotCount += 1
                        End Select
                    Next
                    If slotCount > 0 Then
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case e0.EEditFlag.Registered, e0.EEditFlag.Appended, e0.EEditFlag.Modified
                                    ' The check comes before the conversion, so slotIndexes is
                                    ' never read past its last stored index, and extra source
                                    ' items are dropped.
                                    If moved >= slotCount Then Exit For
                                    ' The existing object in the slot is filled in place, so the
                                    ' return value is not needed. Its TrackSetting is always
                                    ' replaced. Its TrackCounter is replaced only when the source
                                    ' has one, so otherwise the old counters stay.
                                    ConvertItem(item, .Item(slotIndexes(moved)), oAppOption, IsMonochrome)
                                    moved += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return moved
        End Function

        ''' <summary>
        ''' Fills dest, or a new v1 object when dest is Nothing, and returns it. A Nothing source
        ''' returns Nothing and leaves dest unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v0.CTrackInfo, ByVal dest As v1.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v1.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New v1.CTrackInfo
            End If
            Dim i As Integer
            With dest
                ' Passing Nothing makes ConvertTrackSetting allocate a fresh setting, so any
                ' setting already in dest is replaced, not merged. source.TrackSetting is read
                ' without a Nothing check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' With no source counter, dest.TrackCounter keeps its previous value, which for a
                ' reused slot is the old record's counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New v1.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each list is created empty and then filled by index, so every dest list
                        ' has the same length and order as its source list.
                        .TotalCounterList = New v1.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New v1.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New v1.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New v1.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New v1.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                .EditFlag = c0.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field into dest and returns it. The nested groups, such as
        ''' TotalPrint and FunctionLimit, are written into objects that dest already holds, so a new
        ''' CTrackSetting must supply them. Because dest is ByRef, a caller's Nothing variable
        ''' receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v0.Parameter.CTrackSetting, ByRef dest As v1.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As v1.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New v1.Parameter.CTrackSetting
            End If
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
                    ' Both conditions are needed. AndAlso means oAppOption is read only for
                    ' monochrome targets. Example: with IsMonochrome True and the option False,
                    ' EnablePrint2 "All" becomes "BlackOnly", while any other value is copied
                    ' unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send limits are copied unchanged whether or not the target is
                    ' monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing. Through
        ''' ByRef, the caller's variable then holds the new counter. ConvertItem passes a Nothing
        ''' literal and only uses the returned object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v0.Parameter.CTypeCounter, ByRef dest As v1.Parameter.CTypeCounter) As v1.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New v1.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter, creating dest when
        ''' it is Nothing and returning it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v0.Parameter.CSizeCounter, ByRef dest As v1.Parameter.CSizeCounter) As v1.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New v1.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
