' Converts user-auth track records, with their settings and usage counters, from the V74 data
' objects into the V53 data objects. CreateCollection builds a new V53 list, while MoveCollection
' writes converted values into existing V53 entries that are flagged Appended or Modified. Both
' funnel each record through ConvertItem, which delegates to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. For a monochrome target, "All" function-limit values
' can be narrowed to "BlackOnly", depending on an application option.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V74toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Converts every source item into a fresh V53 object, keeping source order and count. An
        ''' empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.CTrackInfoCollection
            Dim rtnValue As New V53.Device.UserAuth.CTrackInfoCollection
            For Each element As V74.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new object. A Nothing
                ' element is added as Nothing, because ConvertItem returns Nothing for it.
                rtnValue.Add(ConvertItem(element, Nothing, oAppOption, IsMonochrome))
            Next
            Return rtnValue
        End Function

        ''' <summary>
        ''' Pairs qualifying source entries with qualifying destination slots by position and
        ''' returns how many slots were overwritten. Only the items inside destList are changed; the
        ''' collection itself is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CTrackInfoCollection, ByRef destList As V53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' arrSrc collects the destination indexes that may be overwritten and cnt is its
            ' length. n counts the overwrites done and is the return value.
            Dim arrSrc(), cnt, n As Integer : arrSrc = Nothing : cnt = 0 : n = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Example: destList flags Registered, Modified, Appended, Modified at indexes
                    ' 0 to 3, with intStartIndex 1, give arrSrc {1, 2, 3} and cnt 3.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Appended, V53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one slot per hit, and Preserve keeps the
                                ' indexes already collected.
                                ReDim Preserve arrSrc(cnt)
                                arrSrc(cnt) = i
                                cnt += 1
                        End Select
                    Next

                    ' When no slot qualifies, the source is not scanned and 0 is returned.
                    If cnt > 0 Then
                        For Each element As V74.Device.UserAuth.CTrackInfo In sourceList
                            Select Case element.EditFlag
                                ' Only source items flagged Registered or Modified are used. Items
                                ' with any other flag are skipped and do not consume a destination
                                ' slot.
                                Case V74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    V74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    V74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The nth qualifying source entry overwrites the nth collected
                                    ' destination slot in place, and the return value is not
                                    ' needed. Qualifying items beyond the last slot are not
                                    ' converted.
                                    If n >= cnt Then Exit For
                                    ' Passing the existing item as dest makes ConvertItem write
                                    ' into it, so references held by destList stay valid. With
                                    ' arrSrc {1, 2, 3} and two qualifying source items, slots 1
                                    ' and 2 are rewritten, slot 3 keeps its old contents, and 2 is
                                    ' returned.
                                    Call ConvertItem(element, .Item(arrSrc(n)), _
                                    oAppOption, IsMonochrome)
                                    n += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return n
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns that same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As V53.Device.UserAuth.CTrackInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V53.Device.UserAuth.CTrackInfo
            With dest
                ' Nothing is passed as dest, so a newly built setting object replaces whatever
                ' TrackSetting dest already held.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest's TrackCounter is not touched, so a reused
                ' dest keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    ' The counter and each of its lists are rebuilt from scratch, so dest ends
                    ' with exactly the source's entries in source order and none of its old ones.
                    .TrackCounter = New V53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim lngCnt As Integer = 0
                        .TotalCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(lngCnt), Nothing))
                        Next
                        .CopyCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(lngCnt), Nothing))
                        Next
                        .PrintCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(lngCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New V53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For lngCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(lngCnt), Nothing))
                        Next

                        ' Size counters use their own collection type and converter, keyed by
                        ' SizeCode rather than CounterType.
                        .TotalSizeCounterList = New V53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For lngCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(lngCnt), Nothing))
                        Next
                    End With
                End If
                ' The edit-flag enums differ between the two models, so the value is translated
                ' through the shared helper rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the settings field by field. The nested groups such as TotalPrint and
        ''' FunctionLimit are written into dest's existing sub-objects, so those must already exist
        ''' on dest. Because dest is ByRef, a caller's Nothing variable also receives the new
        ''' object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V74.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As V53.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New V53.Device.UserAuth.Parameter.CTrackSetting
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

                    ' Narrowing applies only when the target is monochrome and
                    ' BulkFunctionConvertTrueIsColor is not True. Example: with IsMonochrome True
                    ' and the option False, EnableCopy2 "All" becomes "BlackOnly", while any other
                    ' value is copied unchanged. With the option True, "All" is kept.
                    If True = IsMonochrome AndAlso True <> oAppOption.BulkFunctionConvertTrueIsColor Then
                        If "All" = source.FunctionLimit.EnableCopy2 Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If "All" = source.FunctionLimit.EnablePrint2 Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If "All" = source.FunctionLimit.EnablePrintSend2 Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax permissions are copied unchanged, whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, or into a new object when dest is Nothing.
        ''' The ByRef parameter also hands the new object back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter) As V53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V53.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but for per-size counters, copying SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter) As V53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V53.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
