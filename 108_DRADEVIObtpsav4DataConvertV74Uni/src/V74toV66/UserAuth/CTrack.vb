' Converts user-authentication tracking records from the V74 data model into the V66 model.
' CreateCollection builds a new V66 collection from every source item. MoveCollection instead
' overwrites existing destination entries in place, pairing source and destination items by their
' edit flags. Both paths send each item through ConvertItem, which hands the settings block to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. oAppOption and
' IsMonochrome are passed down unchanged to ConvertTrackSetting, where they decide whether "All"
' permissions are narrowed to "BlackOnly".
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V74toV66.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Passes Nothing as the destination, so every element is a freshly built V66 object. The
    ''' output has the same count and order as sourceList; a Nothing source item adds a Nothing
    ''' entry, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        , ByVal IsMonochrome As Boolean _
                                        ) As V66.Device.UserAuth.CTrackInfoCollection
        Dim oItem As V74.Device.UserAuth.CTrackInfo
        Dim oDest As New V66.Device.UserAuth.CTrackInfoCollection
        For Each oItem In sourceList
            oDest.Add(ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return oDest
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Example: from intStartIndex the
    ''' destination flags are [Appended, Deleted, Registered], so the usable slots are the first and
    ''' third. The source flags are [Registered, Appended, Modified, Deleted]. The first and third
    ''' source items fill those two slots, the Appended item is skipped, the Deleted one is cut off
    ''' because the slots are used up, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As V66.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        , ByVal IsMonochrome As Boolean _
                                        ) As Integer
        Dim intIndex As Integer
        Dim oItem As V74.Device.UserAuth.CTrackInfo
        ' Stays Nothing until the first matching slot and grows by one element per match, so it
        ' lists the usable slot indices in ascending order.
        Dim arryDestIndex() As Integer = Nothing
        Dim intDestLength As Integer = 0
        Dim intDestIndex As Integer = 0
        ' Only the existing items of destList are changed; the collection itself is neither
        ' replaced nor resized.
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                For intIndex = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditFlag
                        Case V66.Device.Common.CEnumDefine.EEditFlag.Appended _
                            , V66.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve arryDestIndex(intDestLength)
                            arryDestIndex(intDestLength) = intIndex
                            intDestLength += 1
                    End Select
                Next

                ' Needed because arryDestIndex is still Nothing when no slot matched.
                If intDestLength > 0 Then
                    For Each oItem In sourceList
                        Select Case oItem.EditFlag
                            Case V74.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                , V74.Device.Common.CEnumDefine.EEditFlag.Registered _
                                , V74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every usable slot is filled, any remaining source items are
                                ' ignored rather than appended.
                                If intDestIndex >= intDestLength Then Exit For
                                ' The return value is discarded, because ConvertItem fills the
                                ' existing destination object in place.
                                ConvertItem(oItem, .Item(arryDestIndex(intDestIndex)), oAppOption, IsMonochrome)
                                intDestIndex += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Equals the number of slots written, which is between 0 and intDestLength.
        Return intDestIndex
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest, or a
    ''' new object when dest is Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CTrackInfo _
                                        , ByVal dest As V66.Device.UserAuth.CTrackInfo _
                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        , ByVal IsMonochrome As Boolean _
                                        ) As V66.Device.UserAuth.CTrackInfo

        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New V66.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed, so TrackSetting is always a new object that replaces any setting
            ' a reused dest already had.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
            ' When the source has no counter, dest.TrackCounter is left as it was, so a reused
            ' destination keeps its old counters.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New V66.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim iCountList As Integer = 0

                    ' TotalCounter
                    .TotalCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt from scratch, so old entries on a reused dest
                    ' are discarded and the counts match the source lists exactly.
                    For iCountList = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(iCountList), Nothing))
                    Next

                    ' CopyCounter
                    .CopyCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iCountList = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(iCountList), Nothing))
                    Next

                    ' PrintCounter
                    .PrintCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iCountList = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(iCountList), Nothing))
                    Next

                    ' ScanFaxCounter
                    .ScanFaxCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iCountList = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(iCountList), Nothing))
                    Next

                    ' PageSizeCounter
                    .TotalSizeCounterList = New V66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For iCountList = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(iCountList), Nothing))
                    Next


                End With
            End If
            ' The edit flag is translated from the V74 enum to the V66 enum by the shared helper
            ' rather than copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
    ''' <summary>
    ''' dest is ByRef, so a new object created here is also written back to the caller's variable.
    ''' Grouped settings such as TotalPrint and FunctionLimit are written into the sub-objects that
    ''' dest already holds, not replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting _
                                            , ByRef dest As V66.Device.UserAuth.Parameter.CTrackSetting _
                                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            , ByVal IsMonochrome As Boolean _
                                            ) As V66.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New V66.Device.UserAuth.Parameter.CTrackSetting
        End If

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

            ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied unchanged, with no
            ' reconciliation between them.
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
                ' Narrowing applies only when the target is monochrome and
                ' BulkFunctionConvertTrueIsColor is False. For example, an EnableCopy2 of "All"
                ' becomes "BlackOnly", while any other value, such as "BlackOnly", is copied
                ' unchanged.
                If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                    'Copy/Print/Print&Send 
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

                    ' For a color target, or when the option is True, the three copy/print
                    ' permissions are copied verbatim.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

                ' Scan and fax-send permissions are never narrowed, whatever the monochrome
                ' setting.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies only CounterType and Count. Every caller in this class passes Nothing as dest, so the
    ''' result is always a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter _
                                            , ByRef dest As V66.Device.UserAuth.Parameter.CTypeCounter) As V66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New V66.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies only SizeCode and Count. ConvertItem passes Nothing as dest, so each size counter
    ''' becomes a new V66 object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter _
                                            , ByRef dest As V66.Device.UserAuth.Parameter.CSizeCounter) As V66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New V66.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
