' Converts user-auth track records from the V64 data objects into their V74 counterparts.
' CreateCollection builds a new destination collection, while MoveCollection overwrites existing
' destination entries flagged Appended or Modified. Both hand each record to ConvertItem, which
' copies the settings through ConvertTrackSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome passes unchanged down to
' ConvertTrackSetting, the only place where it alters a value. Every member is Shared and no state
' is kept between calls.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DstUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V64toV74.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Builds a new destination collection with one entry per source item, in source order,
        ''' converting every item regardless of its edit flag.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DstUserAuth.CTrackInfoCollection
            Dim destList As New DstUserAuth.CTrackInfoCollection
            For Each help As SrcUserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new object; a Nothing source
                ' item yields Nothing, which is still added, so both counts stay equal.
                destList.Add(ConvertItem(help, Nothing, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten in place; destList itself is never
        ''' reassigned even though it is passed ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByRef destList As DstUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim arrInt() As Integer = Nothing
            Dim count As Integer = 0
            Dim i As Integer = 0
            Dim j As Integer
            Dim destListTemp As DstUserAuth.CTrackInfoCollection = destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destListTemp.Count - 1 Then
                ' Collects, in ascending order, the indices at or after intStartIndex whose flag
                ' is Appended or Modified; for flags [Registered, Appended, Modified, Appended]
                ' and start 1 this gives arrInt = [1, 2, 3] and count = 3.
                For j = intStartIndex To destListTemp.Count - 1
                    Select Case destListTemp.Item(j).EditFlag
                        Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot for each match, so it is exactly count
                            ' long and remains Nothing when nothing matches.
                            ReDim Preserve arrInt(count)
                            arrInt(count) = j
                            count += 1
                    End Select
                Next
                If count > 0 Then
                    For Each help As SrcUserAuth.CTrackInfo In sourceList
                        Select Case help.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                                ' Source entries with NORMAL, ADD or UPDATE are paired in order
                                ' with the collected destination entries, so the first such source
                                ' entry fills the first ADD or UPDATE destination entry.
                                ' Qualifying items beyond the last slot are not converted.
                                If i >= count Then Exit For
                                ' Converts into the existing object, so fields not written by
                                ' ConvertItem, such as TrackCounter when the source has none, keep
                                ' their earlier values.
                                ConvertItem(help, destListTemp.Item(arrInt(i)), IsMonochrome)
                                i += 1
                        End Select
                    Next
                End If
            End If
            destListTemp = Nothing
            ' With the three slots above and four qualifying source items, the first three are
            ' written and 3 is returned.
            Return i
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing,
        ''' and returns that same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As DstUserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DstUserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DstUserAuth.CTrackInfo
            With dest
                ' A new settings object is always built here, so a reused dest gets its
                ' TrackSetting replaced instead of updated; source.TrackSetting must be non-null
                ' because ConvertTrackSetting reads it without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, the dest counter is left as it was, not cleared.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DstUserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim i As Integer = 0
                        ' Each of the five lists is rebuilt as a new collection, so old
                        ' destination counters are dropped instead of merged, and every source
                        ' list must be non-null because its Count is read directly.
                        .TotalCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DstUserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DstUserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through the shared helper instead of being assigned directly,
                ' since the V64 and V74 enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies one track setting field by field into dest, creating it when Nothing and writing
        ''' the new object back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcUserAuth.Parameter.CTrackSetting, ByRef dest As DstUserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DstUserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DstUserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested limit objects on dest are filled in place, never replaced, so dest
                ' must already hold them.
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
                    ' In colour mode the three values are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        '---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        '---------Start　Change 2013/02/25 For FT ; No.4-(2) option----------
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    'セキュリティ対応 & AIO-001
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when Nothing; ConvertItem
        ''' always passes Nothing, so each call makes a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcUserAuth.Parameter.CTypeCounter, ByRef dest As DstUserAuth.Parameter.CTypeCounter) As DstUserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DstUserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter but copies the size code instead of the
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcUserAuth.Parameter.CSizeCounter, ByRef dest As DstUserAuth.Parameter.CSizeCounter) As DstUserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DstUserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
