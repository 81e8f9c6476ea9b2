' Turns V63 department tracking records into V71 ones, either as a new collection or by writing
' into existing V71 records. CreateCollection builds a new record for each source item.
' MoveCollection finds destination records flagged Modified or Deleted from a start index and
' overwrites them, in order, with source items flagged Appended, Modified or Deleted. Both go
' through ConvertItem, which builds the settings with ConvertTrackSetting and the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged, and
' ConvertTrackSetting is the only place where it changes the output.
Imports CBFM = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports CFM = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V63toV71.UserAuth
    ''' <summary>
    ''' Converts department tracking records from the V63 data objects to the V71 ones. Counters are
    ''' copied unchanged, and on monochrome devices "BlackOnly" copy and print limits become "All".
    ''' </summary>
    Public Class CTrack

#Region "　プロパティーのコレクションのコピー　"
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection _
                                                , ByVal IsMonochrome As Boolean) _
                                            As DataObjectV71.Device.UserAuth.CTrackInfoCollection
            Dim returnList As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
            For Each item As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new record for each item,
                ' so the result has the same count and order as sourceList.
                returnList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return returnList
        End Function

        ''' <summary>
        ''' Returns how many destination records were overwritten, which is at most the number of
        ''' Modified or Deleted records at or after intStartIndex. destList is ByRef, but only its
        ''' items are changed; the collection itself is never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CTrackInfoCollection _
                                                        , ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection _
                                                        , ByVal intStartIndex As Integer _
                                                        , ByVal IsMonochrome As Boolean) As Integer
            Dim isEditIndexes() As Integer = Nothing
            Dim isEditCount As Integer = 0
            Dim cnt As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' First pass: record, in ascending order, the indexes of destination records
                    ' marked Modified or Deleted; these are the only slots that receive data.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per match through ReDim Preserve,
                                ' so isEditIndexes stays Nothing when nothing matches and
                                ' isEditCount always equals its length.
                                ReDim Preserve isEditIndexes(isEditCount)
                                isEditIndexes(isEditCount) = i
                                isEditCount += 1
                            Case Else
                        End Select
                    Next

                    ' Second pass: walk the source in order and pair the k-th edited source item
                    ' with the k-th recorded slot. Example: destList has 5 records, intStartIndex
                    ' is 1, and records 2 and 4 are Modified. With three edited source items, the
                    ' first goes into record 2 and the second into record 4. The third is skipped,
                    ' and 2 is returned.
                    If isEditCount > 0 Then
                        For Each item As DataObjectV63.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Add/Modify/Delete items beyond isEditCount are not written.
                                    If cnt >= isEditCount Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the change shows through destList without reassigning the
                                    ' slot. The record's edit flag becomes the converted source
                                    ' flag.
                                    ConvertItem(item, .Item(isEditIndexes(cnt)), IsMonochrome)
                                    cnt += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            Return cnt
        End Function
#End Region

#Region "　ConvertItemメソッド　"
        ''' <summary>
        ''' When dest is given, it is updated in place and returned; otherwise a new record is made.
        ''' A Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CTrackInfo _
                                            , ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo _
                                            , ByVal IsMonochrome As Boolean) _
                                        As DataObjectV71.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo
            With dest
                ' Passing Nothing builds a new settings object every time, so any settings object
                ' the destination record already held is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' If the source has no counter, the destination keeps whatever counter it already
                ' had. Otherwise a new counter replaces it and each list is rebuilt from empty, so
                ' old entries in an overwritten record do not survive.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Counters are copied entry by entry in source order. An empty source list
                        ' gives an empty list, and each entry is a newly created object.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through GetEditFlag because the V63 and V71 flag enums are
                ' separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field from source into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, a caller passing a variable also gets the new object back in it,
        ''' as well as in the return value. The nested limit objects of both source and dest are
        ''' read without checks, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting _
                                                    , ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting _
                                                    , ByVal IsMonochrome As Boolean) _
                                                As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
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
                    ' On a colour device the three colour-dependent limits are copied as they are.
                    ' On a monochrome device, a value of exactly "BlackOnly" becomes "All" and any
                    ' other value is copied unchanged. Example: EnableCopy2 "BlackOnly" gives
                    ' "All" when IsMonochrome is True, and stays "BlackOnly" when it is False.
                    If Not IsMonochrome Then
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
                    ' Scan and fax limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; ByRef
        ''' lets a caller's variable receive the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter _
                                                    , ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) _
                                                As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for per-size counters: the size code and
        ''' count are copied, and dest is created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter _
                                                    , ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) _
                                                As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
