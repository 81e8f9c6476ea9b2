' Converts V401 user-authentication track records, each holding track settings and usage counters,
' into their V521 form. CreateCollection builds a new V521 collection by converting each source
' item in order. MoveCollection instead writes converted data into existing destination items from
' a start index on, pairing them by position with source items. ConvertItem is the per-record step
' both use; it hands the setting and each counter entry to ConvertTrackSetting, ConvertTypeCounter
' and ConvertSizeCounter. All methods are Shared and keep no state between calls.
Imports V401UA = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports V401Param = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports V401Common = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V521UA = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports V521Param = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V401toV521.Common


Namespace V401toV521.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' create data collection
        ''' </summary>
        ''' <param name="sourceList">source data list</param>
        ''' <returns>converted data list </returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V401UA.CTrackInfoCollection) As V521UA.CTrackInfoCollection
            ' The result is always a new collection. A Nothing element in sourceList comes back
            ' from ConvertItem as Nothing and is added as such, so the counts of both lists match.
            Dim destCol As New V521UA.CTrackInfoCollection()

            '' convert all items
            For Each src As V401UA.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V521 item for each
                ' source item.
                destCol.Add(ConvertItem(src, Nothing))
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' move data collection
        ''' </summary>
        ''' <param name="sourceList">source data list</param>
        ''' <param name="destList">destination data list</param>
        ''' <param name="intStartIndex">converting start index of destination data list</param>
        ''' <returns>converted count </returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V401UA.CTrackInfoCollection, ByRef destList As V521UA.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' copyIndexes collects the destination positions that may be overwritten, and
            ' copyCount is its length. index counts the source items written so far and becomes
            ' the return value.
            Dim copyIndexes() As Integer = Nothing
            Dim copyCount As Integer = 0
            Dim index As Integer = 0

            ' count update target
            With destList
                ' This runs only when the start index is at most Count - 1. Otherwise nothing is
                ' converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' For example, with Count 5 and start index 2, if items 2 and 4 are Appended
                    ' or Modified and item 3 is neither, copyIndexes becomes {2, 4} and copyCount
                    ' becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V521Common.CEnumDefine.EEditFlag.Appended, V521Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so after this line it
                                ' holds exactly copyCount + 1 entries.
                                ReDim Preserve copyIndexes(copyCount)
                                copyIndexes(copyCount) = i
                                copyCount = copyCount + 1
                        End Select
                    Next

                    If copyCount > 0 Then
                        ' The pairing is purely positional. A source item flagged Appended,
                        ' Modified or Deleted takes the next collected destination slot, while
                        ' source items with other flags are skipped. With copyIndexes {2, 4} and
                        ' source flags Modified, Deleted, Appended, the first goes to item 2, the
                        ' Deleted one goes to item 4, and the loop then stops, returning 2.
                        For Each dataItem As V401UA.CTrackInfo In sourceList
                            Select Case dataItem.EditFlag
                                Case V401Common.CEnumDefine.EEditFlag.Appended, V401Common.CEnumDefine.EEditFlag.Modified, V401Common.CEnumDefine.EEditFlag.Deleted
                                    If index >= copyCount Then Exit For
                                    ' An existing destination object is passed in, so ConvertItem
                                    ' overwrites its fields in place and the collection keeps the
                                    ' same item references. The return value is not needed here.
                                    ConvertItem(dataItem, .Item(copyIndexes(index)))
                                    index += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' This is the number of destination items overwritten. It never exceeds copyCount and
            ' is 0 when the start index is past the end or nothing was flagged.
            Return index

        End Function

        ''' <summary>
        ''' convert to latest
        ''' </summary>
        ''' <param name="source">old data</param>
        ''' <param name="dest">converted new data</param>
        ''' <returns>converted data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V401UA.CTrackInfo, ByVal dest As V521UA.CTrackInfo) As V521UA.CTrackInfo

            ' A Nothing source returns Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V521UA.CTrackInfo()
            End If

            ' Convert a track setting item.
            Dim i As Integer
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting, so a reused dest
                ' has its TrackSetting replaced rather than updated.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Convert a track counter item.
                If source.TrackCounter IsNot Nothing Then
                    ' This is reached only when the source has a counter. Otherwise
                    ' dest.TrackCounter keeps whatever it held before, which for a reused item
                    ' means its old counters remain.
                    .TrackCounter = New V521Param.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Convert a total counter item.
                        i = 0
                        ' Each counter list is rebuilt as a new collection and filled by index, so
                        ' element order matches the source. Each source list must be non-Nothing
                        ' for its Count to be read.
                        .TotalCounterList = New V521Param.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        ' Convert a copy counter item.
                        .CopyCounterList = New V521Param.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        ' Convert a print counter item.
                        .PrintCounterList = New V521Param.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        ' Convert a scan FAX counter item.
                        .ScanFaxCounterList = New V521Param.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Convert the size counter item.
                        .TotalSizeCounterList = New V521Param.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is mapped between the two versions' enum types by
                ' CCommon.GetEditFlag and is not copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert a track setting item.
        ''' </summary>
        ''' <param name="source">This item</param>
        ''' <returns>converted item</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V401Param.CTrackSetting, ByRef dest As V521Param.CTrackSetting) As V521Param.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New V521Param.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested objects (TotalPrint, BwPrint, ColorPrint and so on) are assumed to
                ' already exist on both source and dest. Only their fields are assigned here.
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
                    ' The three V521 print-related permissions are derived from the two V401 print
                    ' switches. Colour and black both on gives All, black only gives BlackOnly,
                    ' colour only gives All, and neither gives Off. So colour permission alone is
                    ' enough for All.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' The colour-send switch only chooses between All and BlackOnly, so fax send
                    ' and scan are never set to Off by this conversion.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled whatever the source holds.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert a TypeCounter item.
        ''' </summary>
        ''' <param name="source">This item</param>
        ''' <returns>converted item</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V401Param.CTypeCounter, ByRef dest As V521Param.CTypeCounter) As V521Param.CTypeCounter
            ' Same ByRef pattern as ConvertTrackSetting. Only the counter type and count are
            ' carried over, and source must not be Nothing.
            If dest Is Nothing Then
                dest = New V521Param.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert a SizeCounter item.
        ''' </summary>
        ''' <param name="source">This item</param>
        ''' <returns>converted item</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V401Param.CSizeCounter, ByRef dest As V521Param.CSizeCounter) As V521Param.CSizeCounter
            ' Mirrors ConvertTypeCounter, keyed by size code instead of counter type. An existing
            ' dest is updated in place instead of being replaced.
            If dest Is Nothing Then
                dest = New V521Param.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
