' Converts track records from the V71 UserAuth data objects into their V70 counterparts.
' CreateCollection builds a new V70 list by converting every source item into a fresh object.
' MoveCollection instead writes converted source items into existing V70 items flagged Appended or
' Modified, from a start index on. Both go through ConvertItem, which rebuilds the track setting
' with ConvertTrackSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter.
' The IsMonochrome flag and the application option are passed down to ConvertTrackSetting, the
' only place where they change a value.
Option Strict On
Option Explicit On

Namespace V71toV70.UserAuth
    ''' <summary>
    ''' The class holds only shared functions and keeps no state between calls, so each result
    ''' depends only on the arguments.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' The output keeps source order, one V70 item per source item, and an empty source gives
        ''' an empty list.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV70.Device.UserAuth.CTrackInfoCollection
            Dim sourceData As DataObjectV71.Device.UserAuth.CTrackInfo

            Dim destList As New DataObjectV70.Device.UserAuth.CTrackInfoCollection()

            For Each sourceData In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V70 item. A Nothing
                ' entry in the source makes ConvertItem return Nothing, and that Nothing is added
                ' to the list as it is.
                destList.Add(CTrack.ConvertItem(sourceData, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Updates destination items in place and returns how many source items were written.
        ''' Example: with five destination items, start index 1 and items 1, 3 and 4 flagged
        ''' Appended or Modified, the slots are {1, 3, 4}. Four qualifying source items fill those
        ''' three slots in order, and the fourth ends the loop, so 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DataObjectV70.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As Integer
            Dim sourceData As DataObjectV71.Device.UserAuth.CTrackInfo

            ' Holds the destination indexes of the slots to fill, in ascending order. It stays
            ' Nothing when no slot is found, and in that case the copy step is skipped.
            Dim destListEditIndex() As Integer = Nothing
            Dim intEditIndex As Integer = 0
            Dim intIndex As Integer = 0
            Dim i As Integer

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex < .Count()) Then
                    For i = intStartIndex To .Count() - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per matching item, and Preserve
                                ' keeps the earlier entries.
                                ReDim Preserve destListEditIndex(intEditIndex)
                                destListEditIndex(intEditIndex) = i
                                intEditIndex += 1
                        End Select
                    Next

                    If (intEditIndex > 0) Then
                        ' Source entries flagged eNone, eAdd or eFlgChange fill those slots one by
                        ' one. Such entries beyond the slots are not written.
                        For Each sourceData In sourceList
                            Select Case sourceData.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops as soon as every collected slot has been filled, so
                                    ' the loop never indexes past the array.
                                    If intIndex >= intEditIndex Then Exit For
                                    ' The existing destination object is passed as dest, so its
                                    ' fields are overwritten in place and the return value is not
                                    ' needed.
                                    CTrack.ConvertItem(sourceData, .Item(destListEditIndex(intIndex)), oAppOption, IsMonochrome)

                                    intIndex += 1
                            End Select
                        Next sourceData
                    End If
                End If
            End With

            ' Counts only source items actually written, so it is never more than the number of
            ' slots.
            Return intIndex
        End Function

        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
            ByVal dest As DataObjectV70.Device.UserAuth.CTrackInfo, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV70.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CTrackInfo()
            End If
            With dest
                ' The V70 track setting is always replaced by a newly built object rather than
                ' updated in place, because Nothing is passed as the target. source.TrackSetting
                ' is read without a null check, so it must be set.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then
                    Dim d As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
                    Dim sd As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

                    ' A fresh counter object and fresh lists are built each time, so a reused dest
                    ' gets counters from this source only.
                    .TrackCounter = New DataObjectV70.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        .TotalCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For Each d In source.TrackCounter.TotalCounterList
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(d, Nothing))
                        Next
                        .CopyCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For Each d In source.TrackCounter.CopyCounterList
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(d, Nothing))
                        Next
                        .PrintCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For Each d In source.TrackCounter.PrintCounterList
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(d, Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For Each d In source.TrackCounter.ScanFaxCounterList
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(d, Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For Each sd In source.TrackCounter.TotalSizeCounterList
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(sd, Nothing))
                        Next
                    End With
                End If

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' through it as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The nested parts of dest are written into here, not created, so they must
                ' already exist on the target object.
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
                    ' V60‚Ō‚čו»‚ÉŽR“cźŪ“`
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' V61‚Ō‚čו»‚ÉŽR“cźŪ“`
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Žw’č‚³‚ę‚Ä‚¢‚é‚©‚Ā„Optionƒtƒ@ƒCƒ‹‚Ę‹ęˆĚŗŪŹ¤‚Ą‚©
                    If (IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False) Then
                        ' Copy
                        If (source.FunctionLimit.EnableCopy2 = "All") Then
                            ' "All"‚Ķ"BlackOnly"Ź¤‚ĉ»
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        ' Print
                        If (source.FunctionLimit.EnablePrint2 = "All") Then
                            ' "All"‚Ķ"BlackOnly"Ź¤‚ĉ»
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        ' Sendprint
                        If (source.FunctionLimit.EnablePrintSend2 = "All") Then
                            ' "All"‚Ķ"BlackOnly"Ź¤‚ĉ»
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' In every other case the three print-type values are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax send values are never touched by the monochrome rule.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count, and the source must not be Nothing. A given dest
            ' is filled in place, and a Nothing dest is created and handed back through the ByRef
            ' argument.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, for size counters: the size code and count are
            ' copied.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
