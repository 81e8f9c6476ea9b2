' Converts account-tracking records from V71 data objects to their V54 counterparts, either into a
' new collection (CreateCollection) or by overwriting chosen entries of an existing V54 collection
' (MoveCollection). Both collection paths go through ConvertItem. ConvertItem builds the track
' setting through ConvertTrackSetting and rebuilds each counter list from ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome and the app option are passed unchanged down to
' ConvertTrackSetting, the only method that reads them, where they can narrow the copy, print and
' print-send function limits.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Enumerate

Namespace V71toV54.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Builds a new V54 collection with one converted entry per source entry, in source order. Each
    ''' ConvertItem call gets Nothing as dest, so a new object is made every time. A Nothing entry
    ''' in sourceList yields Nothing from ConvertItem, and that Nothing is still passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, oAppOption As InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
        Dim returnList As DataObjectV54.Device.UserAuth.CTrackInfoCollection
        returnList = New DataObjectV54.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
            returnList.Add(CTrack.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next

        Return returnList
    End Function


    ''' <summary>
    ''' Writes converted source entries over existing destList entries in place and returns how many
    ''' were written. First it records the positions, from intStartIndex on, of destination entries
    ''' flagged Appended. Then source entries flagged Deleted, Modified or Appended fill those
    ''' positions in order. Example: destination flags [Appended, other, Appended] with start 0 give
    ''' positions {0, 2}. Source flags [Modified, other, Appended, Deleted] then write source 0 into
    ''' slot 0 and source 2 into slot 2, the loop stops, and 2 is returned. destList is changed only
    ''' through its items and is not reassigned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, oAppOption As InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim IndexAry() As Integer = Nothing
        Dim DestIndex As Integer = 0
        Dim intnum As Integer = 0


        With destList
            ' The scan runs only when intStartIndex is at or below the last index. With Count 3, a start
            ' of 0 to 2 scans, but a start of 3 returns 0 and nothing is written.
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Appended
                            ' Grows the position array by one for each match and keeps earlier
                            ' entries, so DestIndex ends as the count of recorded positions.
                            ReDim Preserve IndexAry(DestIndex)
                            IndexAry(DestIndex) = i
                            DestIndex = DestIndex + 1
                    End Select
                Next

                If DestIndex > 0 Then
                    ' Source items flagged eDelete, eUpdate or eNew are paired by order with the
                    ' recorded positions. Such items beyond DestIndex are not written.
                    For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every recorded position has been used, so the return
                                ' value is never above DestIndex.
                                If intnum >= DestIndex Then Exit For
                                ' The result of ConvertItem is not needed here because ConvertItem
                                ' fills the existing destination object that is passed in.
                                CTrack.ConvertItem(item, .Item(IndexAry(intnum)), oAppOption, IsMonochrome)
                                intnum = intnum + 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intnum
    End Function


    ''' <summary>
    ''' Converts one track entry into dest, or into a new object when dest is Nothing, and returns
    ''' the filled object. A Nothing source returns Nothing before anything is created. TrackSetting
    ''' is always replaced by a new object from ConvertTrackSetting, so any setting already on dest
    ''' is discarded. The counter block is rebuilt only when the source has one; otherwise dest
    ''' keeps whatever TrackCounter it already held.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV71.Device.UserAuth.CTrackInfo, dest As DataObjectV54.Device.UserAuth.CTrackInfo, oAppOption As InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CTrackInfo()

        With dest
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            If source.TrackCounter IsNot Nothing Then
                ' A new counter object and five new lists are created each time, so converting
                ' into an existing entry replaces its counters instead of merging them. Each
                ' source list must exist, because its Count is read without a check.
                .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0

                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' Set for every non-null source, whether or not a counter block was present.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies a V71 track setting field by field into dest and returns it; dest is created when
    ''' Nothing and handed back through ByRef. source and each of its nested groups are read without
    ''' checks. dest's nested groups are written through With blocks, so all of them must already
    ''' exist. Only the three print-related function limits can change on the way; every other field
    ''' is copied as it is.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, oAppOption As InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting()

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
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb 'Oct.03 add follow #438214
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                ''@Add Start 2012/01/27 #300816 連番19
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ''@Add End 2012/01/27 #300816 連番19
                If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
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
                    ' Colour targets, and monochrome targets with BulkFunctionConvertTrueIsColor
                    ' True, keep all three values unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If
                ' The scan and fax-send limits are copied unchanged even for monochrome targets.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                ''@Add Start 2013/01/25 #343932 連番7
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                ''@Add End 2013/01/25 #343932 連番7
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, which is created when Nothing and also returned
    ''' through ByRef. source must not be Nothing, because its members are read directly.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as the type counter: the size code and count are copied onto dest, which is
    ''' created when Nothing. source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
