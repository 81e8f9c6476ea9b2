' Converts V71 track records to V63. CreateCollection makes a fresh V63 item for each source item.
' MoveCollection instead writes converted source items into existing V63 slots flagged Deleted or
' Registered. Both go through ConvertItem, which builds the track setting with ConvertTrackSetting
' and the counter lists with ConvertTypeCounter and ConvertSizeCounter. The app option and
' IsMonochrome pass unchanged down to ConvertTrackSetting, where they decide whether colour limits
' are downgraded.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace V71toV63.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
            ' Items keep source order. A Nothing source item yields a Nothing entry, because
            ' ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV63.Device.UserAuth.CTrackInfoCollection()
            For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many target slots were overwritten. destList is ByRef but never reassigned;
        ''' its items are changed in place and its size never changes.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intMatchCount As Integer = 0
            Dim arrMatchIndex As Integer() = Nothing
            Dim intIndex As Integer = 0
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' First pass: from intStartIndex onward, record the positions of slots flagged
                ' Deleted or Registered. The array grows by one for each hit through ReDim
                ' Preserve.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve arrMatchIndex(intMatchCount)
                            arrMatchIndex(intMatchCount) = i
                            intMatchCount += 1
                        Case Else
                    End Select
                Next

                If intMatchCount > 0 Then
                    ' Second pass: each source item flagged Appended, Registered or Modified
                    ' overwrites the next recorded slot, in order; items with other flags are
                    ' skipped. The loop stops once every slot is used.
                    For Each item As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intIndex >= intMatchCount Then Exit For
                                CTrack.ConvertItem(item, destList(arrMatchIndex(intIndex)), oAppOption, IsMonochrome)
                                intIndex += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' Example: target flags [Registered, Appended, Deleted] with start 0 give slots 0 and
            ' 2. With sources [Modified, Deleted, Appended, Registered], Modified fills slot 0,
            ' Deleted is skipped, Appended fills slot 2, and Registered hits the limit, so 2 is
            ' returned. Surplus source items are dropped, not added.
            Return intIndex
        End Function


        ''' <summary>
        ''' dest is ByVal. Changes land on the caller's object, but a new object created here
        ''' reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            Else

                If dest Is Nothing Then
                    dest = New DataObjectV63.Device.UserAuth.CTrackInfo()
                End If

                With dest

                    ' Nothing is passed, so a fresh track setting always replaces whatever dest
                    ' held before.
                    .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                    ' Without a source counter, dest keeps whatever TrackCounter it already had.
                    If (Not source.TrackCounter Is Nothing) Then
                        .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter()
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType
                            Dim i As Integer = 0
                            ' Each counter list is rebuilt from scratch and filled in source
                            ' order, so old counts are never merged with new ones.
                            .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next

                            .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next

                            .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next

                            .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next


                            .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection()
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next

                        End With
                    End If

                    ' The edit flag and the counter-clear switch are set for every non-Nothing
                    ' source, even when no counter was present.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With
                Return dest
            End If
        End Function

        ''' <summary>
        ''' The target setting is created only when dest is Nothing; because dest is ByRef, the
        ''' caller's variable receives it.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                ' Identity, password and account-stop values copy unchanged.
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

                ' All four box limit fields are copied: both the IsLimitOn/Limit pair and the
                ' LimitOn/LimitValue pair.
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
                    ' The condition is True only when IsMonochrome is True and
                    ' BulkFunctionConvertTrueIsColor is False. Because of OrElse, the option is
                    ' not read at all when IsMonochrome is False.
                    If Not (IsMonochrome = False OrElse oAppOption.BulkFunctionConvertTrueIsColor) Then
                        ' Example: on a monochrome device with the option False, EnableCopy2 "All"
                        ' becomes "BlackOnly", while "Off" or "BlackOnly" stay as they are. Print
                        ' and print-send follow the same rule.
                        If (source.FunctionLimit.EnableCopy2 = "All") Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If (source.FunctionLimit.EnablePrint2 = "All") Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If (source.FunctionLimit.EnablePrintSend2 = "All") Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' On a colour device, or when the option is True, all three values copy
                        ' unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax limits are never downgraded, whatever the colour settings.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Creates a target only if dest is Nothing, then copies CounterType and Count. A passed-in
        ''' target is overwritten in place.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
