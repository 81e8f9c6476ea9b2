' Copies account-tracking records from the V65 user-auth data objects into their V612
' counterparts. CreateCollection builds a new V612 list. MoveCollection instead writes converted
' source entries into existing destination entries from a start index on, pairing them by
' position. Both go through ConvertItem, which rebuilds the track setting with ConvertTrackSetting
' and the counter lists with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed
' from each entry point down to ConvertTrackSetting, where it decides whether "BlackOnly" in the
' copy, print and print-send limits becomes "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V65toV612.UserAuth
    Public Class CTrack

#Region "CreateCollection"
        ''' <summary>
        ''' Converts each entry of sourceList into a newly created V612 item and keeps source order;
        ''' no existing destination list is read or changed.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
            Dim destUnit As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV65.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new CTrackInfo. A Nothing
                ' entry in sourceList makes ConvertItem return Nothing, and that Nothing is handed
                ' to Add.
                destUnit.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return destUnit
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Overwrites existing entries of destList in place and returns how many were overwritten.
        ''' First it records the destination slots from intStartIndex on whose EditFlag is Appended.
        ''' Then it converts source entries flagged Appended or Modified into those slots, in order.
        ''' Example: destList has 5 entries, intStartIndex is 2, and entries 2 and 4 are Appended,
        ''' so slots {2, 4} are recorded. Source entries flagged Modified, Appended, Modified then
        ''' fill slot 2 and slot 4, the third is not converted, and 2 is returned. destList itself
        ''' is never reassigned; only its items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                                  ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                                  ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            ' Recorded slot indices, grown by one per match with ReDim Preserve. The array stays
            ' Nothing when no slot qualifies, and the intArrayCounter check keeps it from being
            ' read in that case.
            Dim intArrayIndex() As Integer = Nothing
            Dim intArrayCounter As Integer = 0
            ' Number of source entries converted so far; it is the next position in intArrayIndex
            ' and also the return value.
            Dim intAddCounter As Integer = 0

            With destList
                ' When intStartIndex is past the last index, nothing is updated and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                    DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve intArrayIndex(intArrayCounter)
                                intArrayIndex(intArrayCounter) = i
                                intArrayCounter += 1
                        End Select
                    Next
                    If intArrayCounter > 0 Then
                        ' Source entries with other flags are passed over without using up a slot,
                        ' so the nth qualifying source entry goes to the nth recorded slot.
                        For Each obj2 As DataObjectV65.Device.UserAuth.CTrackInfo In sourceList
                            Select Case obj2.EditFlag
                                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded slot has been filled; later source
                                    ' entries are not converted.
                                    If intAddCounter >= intArrayCounter Then Exit For
                                    ' ConvertItem changes the existing destination object in
                                    ' place, so its return value is not needed here. It also
                                    ' rewrites the slot's EditFlag, which is why the whole slot
                                    ' list is built before any conversion starts.
                                    ConvertItem(obj2, .Item(intArrayIndex(intAddCounter)), IsMonochrome)
                                    intAddCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intAddCounter
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing and leaves dest untouched. The track setting is always replaced
        ''' by a new object. The counters are replaced only when source.TrackCounter is set;
        ''' otherwise dest keeps its earlier TrackCounter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Nothing is passed as dest, so any TrackSetting already on dest is dropped and a
                ' newly built one takes its place.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If source.TrackCounter Is Nothing = False Then
                    ' A new CTrackCounter and new collections are created instead of reusing
                    ' dest's, so converting twice into the same dest does not duplicate counter
                    ' entries. Each of the five source lists must be non-Nothing, or reading its
                    ' Count throws.
                    .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The V65 and V612 EEditFlag enums are distinct types, so the value goes through
                ' CCommon.GetEditFlag.
                .EditFlag = DataConvertV612.UnityToUnity.V65toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function
#End Region

#Region "ConvertTrackSetting"
        ''' <summary>
        ''' Copies a V65 track setting into dest, creating dest when it is Nothing. Because dest is
        ''' ByRef, a newly created object is also written back to the caller's variable. source and
        ''' its TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit parts
        ''' must be non-Nothing. dest must already hold those parts, since only their members are
        ''' assigned here.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                'Add V32 Start
                'Action1: SetAccountStopForEveryone
                .AccountStop = source.AccountStop
                'Add V32 End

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
                    ' When IsMonochrome is False the three colour-mode limits are copied
                    ' unchanged. When it is True, "BlackOnly" is replaced by "All" and any other
                    ' value is copied. For example, EnableCopy2 = "BlackOnly" with IsMonochrome
                    ' True gives "All", while EnablePrint2 with any other value stays as it is.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing. ConvertItem
        ''' always passes Nothing, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function
#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        ''' Size-counter version of the same pattern: SizeCode and Count are copied, and a Nothing
        ''' dest is replaced by a new CSizeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
