' Converts user-auth track records from the V63 data objects into their V74 counterparts. The
' records carry track settings, function limits and usage counters. CreateCollection builds a
' fresh V74 list, while MoveCollection writes source records into reusable slots of an existing
' V74 list. Both hand each record to ConvertItem, which delegates to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down every path and
' only changes how the three "BlackOnly" function limits are written.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V63toV74.UserAuth
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>
    ''' Create Collection
    ''' </summary>
    ''' <param name="sourceList">Source List</param>
    ''' <returns>Detination List</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As CTrackInfoCollection
        ' Every source item gets a newly created V74 item in source order, because ConvertItem is
        ' given Nothing as its destination; sourceList itself must not be Nothing, since For Each
        ' over Nothing throws.
        Dim ret As New CTrackInfoCollection
        For Each item As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
            ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing is
            ' added to the result as is.
            ret.Add(CTrack.ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return ret
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Move Collection
    ''' </summary>
    ''' <param name="sourceList">Source List</param>
    ''' <param name="destList">Destination List</param>
    ''' <param name="intStartIndex">Scan start position of destination List</param>
    ''' <returns>Processed records</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        ' Holds the destination indices that may be overwritten; the array grows one slot per
        ' match through ReDim Preserve, keeping earlier indices in ascending order.
        Dim deleteIndexList As Integer() = Nothing
        Dim deleteItemCount As Integer = 0

        ' Counts slots actually filled and is also the next position to read from deleteIndexList.
        Dim itemCount As Integer = 0
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' First pass, e.g. Count 5, intStartIndex 1, entries 1 and 3 flagged Deleted or
                ' Registered: deleteIndexList becomes {1, 3} and deleteItemCount 2.
                For loop1 As Integer = intStartIndex To .Count - 1
                    Select Case .Item(loop1).EditFlag
                        Case CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                            ReDim Preserve deleteIndexList(deleteItemCount)
                            deleteIndexList(deleteItemCount) = loop1
                            deleteItemCount = deleteItemCount + 1
                    End Select
                Next

                ' Second pass pairs source records with the collected slots in order; if no slot
                ' was found, nothing is converted and 0 is returned.
                If deleteItemCount > 0 Then
                    For Each item As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList

                        ' Delete source which is editflag delete is not target (only add, no edit are targets) 
                        ' Hence, We need another count instead where deleteItemCount / intStartIndex
                        ' If we use deleteItemCount = deleteItemCount + 1 and destList(deleteIndexList(deleteItemCount)).EditFlag = CEnumDefine.EEditFlag.Delete
                        ' then deleteItemCount will be increment but not process so we will get a missing in source record or extra value
                        If item.EditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended OrElse item.EditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered OrElse item.EditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            ' Stops once every collected slot is used, so deleteIndexList is never
                            ' indexed past its last element; in the example the third qualifying
                            ' source record ends the loop.
                            If itemCount >= deleteItemCount Then Exit For
                            ' The destination item is updated in place because it is passed as
                            ' dest, so the return value is not needed; destList itself is never
                            ' reassigned.
                            ConvertItem(item, .Item(deleteIndexList(itemCount)), IsMonochrome)
                            itemCount = itemCount + 1
                        End If

                    Next
                End If
            End If
        End With
        ' Returns how many destination slots were overwritten, at most deleteItemCount and at most
        ' the number of Appended or Registered source records.
        Return itemCount
    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Convert Item
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Destination object</param>
    ''' <returns>Converted object</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo, ByVal IsMonochrome As Boolean) As CTrackInfo
        ' A Nothing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing Then : Return Nothing : End If
        ' With a dest supplied, its fields are overwritten in place and the same object is
        ' returned, which is how MoveCollection reuses existing slots.
        If dest Is Nothing Then : dest = New CTrackInfo() : End If

        With dest
            ' TrackSetting is always replaced by a newly built object, since Nothing is passed as
            ' its destination; source.TrackSetting must not be Nothing because its fields are read
            ' directly.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
            ' had, so a reused slot retains its old counters.
            If Not source.TrackCounter Is Nothing Then

                ' A fresh counter object is created each time, so no counter entries from a reused
                ' dest survive the conversion.
                .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID

                    .TrackType = source.TrackCounter.TrackType

                    Dim loop1 As Integer = 0

                    ' Each of the five counter lists is rebuilt entry by entry in source order;
                    ' every source list must be non-Nothing here, since its Count is read
                    ' directly.
                    .TotalCounterList = New CTypeCounterCollection
                    For loop1 = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(loop1), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection
                    For loop1 = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(loop1), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection
                    For loop1 = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(loop1), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For loop1 = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(loop1), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter instead of ConvertTypeCounter,
                    ' because they carry a size code rather than a counter type.
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For loop1 = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(loop1), Nothing))
                    Next

                End With

            End If

            ' The edit flag is passed through Common.CCommon.GetEditFlag, because the source value
            ' belongs to the V63 enumeration rather than the V74 one.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' Convert TrackSetting
    ''' </summary>
    ''' <param name="source">Source TrackSetting object</param>
    ''' <param name="dest">Destination TrackSetting object</param>
    ''' <returns>Destination object</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting
        ' dest is ByRef, so a newly created object also replaces the caller's variable when it
        ' passed Nothing.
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
            .AccountStop = source.AccountStop

            ' The sub-settings are written field by field into the objects dest already holds,
            ' rather than being replaced.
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

            ' Only IsSend is carried over for colour sending.
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' Both field pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied independently
            ' of each other.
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
                'Check for DR207
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' On colour devices the three limit strings are copied unchanged.
                If Not IsMonochrome Then '[GE-Color]
                    ' CopyLimit2
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    ' PrintLimit2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    ' PrintLimit2Send
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else '[GE-BW]
                    ' CopyLimit2
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    ' PrintLimit2
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    ' PrintLimit2Send
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' Scan and fax-send limits are copied the same way whether or not the device is
                ' monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
        End With
        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Convert TypeCounter
    ''' </summary>
    ''' <param name="source">Source TypeCounter object</param>
    ''' <param name="dest">Destination TypeCounter object</param>
    ''' <returns>Destination object</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        ' ConvertItem always passes Nothing here, so each counter it converts is a new object.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            ' Only the counter type and its count are copied.
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Convert SizeCounter
    ''' </summary>
    ''' <param name="source">Source SizeCounter object</param>
    ''' <param name="dest">Destination SizeCounter object</param>
    ''' <returns>Destination object</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                                            As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        ' As with type counters, dest is ByRef and is created when Nothing; ConvertItem always
        ' passes Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            ' Only the size code and its count are copied.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region
End Class
End Namespace
