' Converts track records from the V54 data objects into V55 data objects, either as a new
' collection or by writing over existing V55 items. CreateCollection and MoveCollection both send
' each record through ConvertItem. ConvertItem copies the track setting through
' ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down unchanged until ConvertTrackSetting,
' where it rewrites "BlackOnly" function limits as "All". MoveCollection pairs source records with
' destination slots purely by order, never by track ID.
Namespace V54toV55.UserAuth
    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' Creae item to each item in the collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) _
                                        As DataObjectV55.Device.UserAuth.CTrackInfoCollection

            Dim newList As DataObjectV55.Device.UserAuth.CTrackInfoCollection
            Dim source As DataObjectV54.Device.UserAuth.CTrackInfo
            Dim dest As DataObjectV55.Device.UserAuth.CTrackInfo

            ' The new list gets exactly one entry per source item, in source order. A Nothing
            ' source item becomes a Nothing entry, because ConvertItem returns Nothing for it.
            newList = New DataObjectV55.Device.UserAuth.CTrackInfoCollection
            For Each source In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh V55 item and
                ' return it.
                dest = ConvertItem(source, Nothing, IsMonochrome)
                newList.Add(dest)
                dest = Nothing
            Next
            Return newList
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Apply the upper data object as the destination for the existing data object.
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination list</param>
        ''' <param name="intStartIndex">Start index of destination list for applying the source object</param>
        ''' <returns>Count of converting items</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim intIndex As Integer
            Dim intDestIndexList() As Integer = Nothing
            Dim intDestIndexCount As Integer = 0
            Dim intSourceIndex As Integer = 0
            Dim destItem As DataObjectV54.Device.UserAuth.CTrackInfo
            With destList
                ' A start index past the last destination item converts nothing, so the function
                ' returns 0.
                If intStartIndex <= (.Count - 1) Then
                    ' This collects, in order, the indexes of destination items flagged Appended
                    ' or Modified from the start index on. Other items are skipped and never
                    ' receive data. Example: flags Registered, Appended, Registered, Modified with
                    ' start 0 give the slot list {1, 3}.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case (.Item(intIndex).EditFlag)
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per matching item, so intDestIndexCount
                        ' always equals its length.
                        ReDim Preserve intDestIndexList(intDestIndexCount)
                        intDestIndexList(intDestIndexCount) = intIndex
                        intDestIndexCount += 1
                    Next
                    If intDestIndexCount > 0 Then
                        ' destItem holds V54 source items here. Only Registered, Appended or
                        ' Modified sources take a slot, and any other source item is skipped
                        ' without using one.
                        For Each destItem In sourceList
                            Select Case destItem.EditFlag
                                Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Once every collected slot is filled, the remaining eligible
                                    ' source items are not converted.
                                    If intSourceIndex >= intDestIndexCount Then Exit For
                                    ' The existing destination object is overwritten in place. Its
                                    ' EditFlag is also replaced by the flag translated from the
                                    ' source item.
                                    ConvertItem(destItem, .Item(intDestIndexList(intSourceIndex)), IsMonochrome)

                                    intSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of items written, the smaller of the eligible source count
            ' and the slot count. With 3 eligible sources and slots {1, 3}, it is 2.
            Return intSourceIndex
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Convert the properties of source object to the properties of destination object
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) _
                                                            As DataObjectV55.Device.UserAuth.CTrackInfo

            Dim i As Integer

            ' A Nothing source returns Nothing and leaves any supplied destination untouched.
            If source Is Nothing Then Return Nothing

            ' dest is passed ByVal, so a newly created item reaches the caller only through the
            ' return value.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.CTrackInfo

            With dest

                ' Passing Nothing makes ConvertTrackSetting create a new setting object, so an
                ' existing destination's TrackSetting is replaced rather than updated. That call
                ' reads its source without a null check, so source.TrackSetting must be set.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no TrackCounter, the destination's TrackCounter is not
                ' assigned and keeps whatever it already held.
                If Not (source.TrackCounter Is Nothing) Then

                    ' The counter is rebuilt as a new object rather than merged into an existing
                    ' one.
                    .TrackCounter = New DataObjectV55.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each counter list is created empty and then filled with freshly
                        ' converted entries in source order. An empty source list therefore gives
                        ' an empty V55 list.
                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters carry a size code instead of a counter type, so they use
                        ' ConvertSizeCounter.
                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is translated through GetEditFlag instead of being assigned
                ' directly, because the V54 and V55 flags are different enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert the properties of source object to the properties of destination object
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, _
                                                  ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) _
                                                            As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so a newly created setting is also written back to the caller's
            ' variable. ConvertItem passes a literal Nothing, so it always gets a new object.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

            With dest
                ' Identity, name, password and stop fields are copied across unchanged.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The print, send, box and function-limit groups are written into the
                ' destination's existing sub-objects rather than new ones. The destination must
                ' therefore already hold them.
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
                ' Only the IsSend flag is carried over for colour sending.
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

                    ' On a colour device, the three copy and print limits are copied verbatim.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, a "BlackOnly" limit becomes "All", and any other
                        ' string is copied unchanged. Example: source EnableCopy2 "BlackOnly" with
                        ' IsMonochrome True gives "All", while with IsMonochrome False it stays
                        ' "BlackOnly".
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' The scan and fax-send limits are copied whatever the IsMonochrome value.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Count
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) _
                                                            As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            ' The counter type and count are copied as they are. Both calls in ConvertItem pass
            ' Nothing, so a new counter is created each time.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Count
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) _
                                                            As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            ' This matches ConvertTypeCounter but copies a size code in place of a counter type.
            ' The caller passes Nothing, so each entry is a new object.
            If dest Is Nothing Then dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
