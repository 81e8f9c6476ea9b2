' Converts version 52 track records into version 55 track records, copying each record's setting,
' its counters and its edit flag. CreateCollection builds a new destination list, while
' MoveCollection writes converted source items into existing destination entries marked Deleted or
' Modified. Both hand each item to ConvertItem, which calls ConvertTrackSetting for the setting
' and calls ConvertTypeCounter and ConvertSizeCounter for each counter entry. The IsMonochrome
' flag is passed down unchanged and only affects three function-limit values in
' ConvertTrackSetting. No state is kept between calls, because every member is Shared and works
' only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV55.Common.CCommon

Namespace V52toV55.UserAuth
Public Class CTrack

#Region "--- Public Methods ---"
#Region " Create Collection "
    'Convert TrackInfo of CTrackInfoCollection
    '   IN: the source kind of CTrackInfoCollection
    '   OUT: the dest kind of CTrackInfoCollection
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfoCollection
        ' Always a fresh list, so an empty sourceList gives an empty result rather than Nothing.
        Dim destList As New DataObjectV55.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate the new item; a source item that
            ' is Nothing adds a Nothing entry, keeping positions aligned with sourceList.
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return destList
    End Function
#End Region

#Region " Move Collection "
    'Convert TrackInfo of CTrackInfoCollection
    '   IN: the source kind of CTrackInfoCollection
    '       the dest kind of CTrackInfoCollection
    '   Return: a number converted (Int32)
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Int32, ByVal IsMonochrome As Boolean) As Int32
        Dim i As Int32
        ' Holds the destList positions that may be overwritten; it stays Nothing until the first
        ' matching entry is found.
        Dim EditFlagIndex() As Integer = Nothing
        Dim intEditFlagIndexCnt As Int32 = 0
        Dim intConvertCnt As Int32 = 0

        '1. create EditFlag index array
        With destList
            ' Scanning only runs when intStartIndex is at or below the last index of destList. Otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' For example, with a Count of 10, an intStartIndex of 2 and entries 3 and 7
                ' flagged Deleted or Modified, EditFlagIndex ends as {3, 7} and
                ' intEditFlagIndexCnt as 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The upper bound equals the current count, so the array grows by
                            ' exactly one element per match while Preserve keeps the earlier
                            ' positions.
                            ReDim Preserve EditFlagIndex(intEditFlagIndexCnt)
                            EditFlagIndex(intEditFlagIndexCnt) = i
                            intEditFlagIndexCnt = intEditFlagIndexCnt + 1
                    End Select
                Next i

                ' With no writable entries the source is never walked, so the method returns 0 and
                ' destList is unchanged.
                If intEditFlagIndexCnt > 0 Then
                    '2. convert sourceList and copy to destList
                    For Each sourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                        ' Only source items carrying an Appended, Deleted or Modified flag use up
                        ' a slot; items with any other flag are skipped and do not advance
                        ' intConvertCnt.
                        Select Case sourceItem.EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Source items and slots are paired in list order. For example,
                                ' with slots at 3 and 7, the first flagged source item fills entry
                                ' 3 and the second fills entry 7. Flagged source items beyond the slots
                                ' are left out. The slot object is changed in place, so the
                                ' return value is not needed.
                                If intConvertCnt >= intEditFlagIndexCnt Then Exit For
                                ' Because ConvertItem receives an existing object, it overwrites
                                ' that entry's setting, flag and clear option, but it keeps the
                                ' entry's old TrackCounter when the source item has none.
                                ConvertItem(sourceItem, .Item(EditFlagIndex(intConvertCnt)), IsMonochrome)

                                intConvertCnt = intConvertCnt + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Equals the smaller of the flagged source item count and the slot count; in the {3, 7}
        ' example with three flagged source items it returns 2.
        Return intConvertCnt
    End Function
#End Region

#End Region

#Region "Create Item"
    'Convert TrackInfo
    '   IN: the source kind of DataObject
    'Return: the dest kind of DataObject
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.CTrackInfo
        Dim i As Int32

        ' A missing source leaves any supplied dest untouched and yields Nothing, so
        ' MoveCollection still counts that slot as used.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            ' dest is passed ByVal, so a newly made object reaches the caller only through the
            ' return value.
            dest = New DataObjectV55.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Passing Nothing means the setting object is always replaced, never edited in place;
            ' source.TrackSetting must be set because ConvertTrackSetting reads its members
            ' directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' Without a source counter the dest counter is not reset, so a new item keeps its
            ' default and a reused slot keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV55.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    ' Each of the five counter lists is replaced by a new collection and filled
                    ' element by element, so old entries never survive; each source list must
                    ' exist for its Count to be read.
                    .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The flag is mapped between the two versions' enums rather than copied, because the
            ' source and destination enum types differ.
            .EditFlag = GetEditFlag(source.EditFlag)
            ' Copied as is, so a pending counter clear request carries over to the converted
            ' record.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    'Convert TrackSetting 
    '   IN: the source kind of DataObject
    'Return: the dest kind of DataObject
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
        ' Unlike ConvertItem, dest is ByRef here, so a caller passing a variable would get the new
        ' object back through it as well.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            'Total Print
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Black Print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'Color Print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Color Send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'BoxNumberLimit
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'FunctionLimit
            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' For colour devices the three values are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                Else
                    ' For monochrome devices, a source value of "BlackOnly" is widened to "All",
                    ' and any other value, such as "All" itself, is copied as is.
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

                ' Scan and fax limits are copied the same way whatever IsMonochrome holds.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function

    'Convert TypeCounter
    '   IN: the source type of TypeCounter
    'Return: the dest type of TypeCounter
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
        ' The same allocate-if-missing pattern as ConvertTrackSetting; only the counter type and
        ' its count are carried over.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    'Convert CSizeCounter
    '   IN: the source type of CSizeCounter
    'Return: the dest type of CSizeCounter
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
        ' The same pattern as ConvertTypeCounter, pairing a size code with its count.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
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
