' Converts user-authentication track data from the V72 data objects to the V71 data objects.
' CreateCollection builds a new destination list from every source item, while MoveCollection
' writes converted source items over existing destination slots flagged Changed or Deleted. Both
' go through ConvertItem, which builds the track setting via ConvertTrackSetting and rebuilds the
' five counter lists with ConvertTypeCounter and ConvertSizeCounter. The app option and monochrome
' flag are passed down unchanged and are read only in ConvertTrackSetting, where they decide
' whether "All" colour modes become "BlackOnly". Every function is Shared and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports UnityToV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports V7273 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V7173 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace V72toV71.UserAuth
    ''' <summary>
    ''' Has no fields; every function takes all its data through parameters.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Create CTrackInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As CTrackInfoCollection,
                                                oAppOption As CAppOption,
                                                IsMonochrome As Boolean) As UnityToV71.UserAuth.CTrackInfoCollection
            ' A new collection is built, so the source list is left untouched and the result has
            ' the same order and count as the source, with a Nothing entry wherever a source item
            ' is Nothing.
            Dim destList As New UnityToV71.UserAuth.CTrackInfoCollection
            For Each itemSource As CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V71 track for each
                ' source item.
                destList.Add(ConvertItem(itemSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Move CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">Source data</param>
        ''' <param name="destList">Destination data</param>
        ''' <param name="intStartIndex">From this index to the last index</param>
        ''' <returns>Moved count</returns>
        Public Shared Function MoveCollection(sourceList As CTrackInfoCollection,
                                              ByRef destList As UnityToV71.UserAuth.CTrackInfoCollection,
                                              intStartIndex As Integer,
                                              oAppOption As CAppOption,
                                              IsMonochrome As Boolean) As Integer

            ' arrIndex records, in ascending order, the destination positions that may be
            ' overwritten; intCount is its length and i counts the slots already filled.
            Dim arrIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim i As Integer = 0
            With destList
                ' Only runs when the start index is at or below the last index. With Count 5 and
                ' intStartIndex 5, nothing is moved and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For index As Integer = intStartIndex To .Count - 1
                        ' A destination slot can be reused only when its V71 edit flag is Changed
                        ' or Deleted; any other flag keeps it out of arrIndex.
                        Select Case .Item(index).EditFlag
                            Case UnityToV71.Common.CEnumDefine.EEditFlag.Changed, UnityToV71.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve keeps the indices already stored while adding
                                ' room for one more, because the number of reusable slots is not
                                ' known in advance.
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = index
                                intCount += 1
                        End Select
                    Next
                    ' With no reusable slot the source list is never scanned and 0 is returned.
                    If intCount > 0 Then
                        ''Update destList
                        For Each itemSource As CTrackInfo In sourceList
                            Select Case itemSource.EditFlag
                                ' Only source items flagged Registered, Appended or Changed are
                                ' written, and any other flag uses no slot. Example: with dest
                                ' slots 2 and 4 reusable and source flags Registered, some other
                                ' flag, Changed, Appended, the first goes into slot 2, the second
                                ' is skipped, the third goes into slot 4, and the loop stops at
                                ' the fourth, returning 2.
                                Case EEditFlag.Registered,
                                     EEditFlag.Appended,
                                     EEditFlag.Changed
                                    ' Once every recorded slot is filled, the remaining source
                                    ' items are dropped rather than appended.
                                    If i >= intCount Then Exit For
                                    ' Converting into the existing destination object updates it
                                    ' in place, so the collection keeps its length and positions,
                                    ' while the slot's edit flag is replaced by the mapped source
                                    ' flag.
                                    ConvertItem(itemSource, .Item(arrIndex(i)), oAppOption, IsMonochrome)
                                    i += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots overwritten, never more than intCount or the
            ' number of qualifying source items.
            Return i
        End Function

        ''' <summary>
        ''' Convert data item
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Destination data</returns>
        Public Shared Function ConvertItem(source As CTrackInfo, dest As UnityToV71.UserAuth.CTrackInfo, oAppOption As CAppOption, IsMonochrome As Boolean) As UnityToV71.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New UnityToV71.UserAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing here means the track setting is always a newly built object,
                ' replacing any setting the dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest's TrackCounter is left as it was: Nothing
                ' for a new track, the old counter for a reused slot.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New UnityToV71.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each of the five counter lists is rebuilt as a new collection, converted
                        ' entry by entry in index order, so count and order match the source and
                        ' an empty source list gives an empty collection.
                        .TotalCounterList = New UnityToV71.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New UnityToV71.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New UnityToV71.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New UnityToV71.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New UnityToV71.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If
                ' The edit flag is mapped through GetEditFlag rather than assigned, since the V72
                ' and V71 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CTrackSetting
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Destination data</returns>
        Public Overloads Shared Function ConvertTrackSetting(source As V7273.CTrackSetting, ByRef dest As V7173.CTrackSetting, oAppOption As CAppOption, IsMonochrome As Boolean) As V7173.CTrackSetting
            ' dest is ByRef, so a caller passing a Nothing variable gets the new setting in that
            ' variable as well as in the return value.
            If dest Is Nothing Then
                dest = New V7173.CTrackSetting
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' These nested blocks write into sub-objects of dest and read the matching
                ' sub-objects of source, so both must already hold them; from ColorSend only
                ' IsSend is carried over.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied as they
                ' stand, with nothing reconciling one pair against the other.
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
                    '----------------
                    'V7.1.z ADD START
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'V7.1.z ADD END
                    '----------------
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' The remap applies only when IsMonochrome is True and
                    ' BulkFunctionConvertTrueIsColor is False; in every other case the three
                    ' settings are copied unchanged.
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' Only a value equal to "All" is changed, to "BlackOnly"; any other value,
                        ' including "BlackOnly" itself, passes through as it is.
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

                    ' Scan and fax-send settings are never remapped, whatever IsMonochrome holds.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Destination data</returns>
        Public Shared Function ConvertTypeCounter(source As V7273.CTypeCounter, ByRef dest As V7173.CTypeCounter) As V7173.CTypeCounter
            ' A supplied dest is overwritten in place and returned; only CounterType and Count are
            ' carried over, and source must not be Nothing because its fields are read directly.
            If dest Is Nothing Then
                dest = New V7173.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Convert CSizeCounter
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <param name="dest">Destination data</param>
        ''' <returns>Destination data</returns>
        Public Shared Function ConvertSizeCounter(source As V7273.CSizeCounter, ByRef dest As V7173.CSizeCounter) As V7173.CSizeCounter
            ' Same pattern as ConvertTypeCounter, carrying SizeCode and Count.
            If dest Is Nothing Then
                dest = New V7173.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
    End Class
End Namespace
