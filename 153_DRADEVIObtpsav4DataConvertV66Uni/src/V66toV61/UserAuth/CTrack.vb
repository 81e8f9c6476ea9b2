' Converts user-authentication track records from the V66 data model into the V61 model, copying
' settings, counters and edit flags field by field. CreateCollection builds a new V61 list, while
' MoveCollection writes converted records over existing V61 entries that are flagged Appended or
' Modified. Both rely on ConvertItem. ConvertItem uses ConvertTrackSetting for the settings block
' and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The monochrome flag and the
' application option are passed down unchanged to ConvertTrackSetting, the only place they affect
' the output.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V66toV61.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Converts every source item, in order, into a fresh V61 object. The result has the same
        ''' count as sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V66.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) As V61.Device.UserAuth.CTrackInfoCollection

            Dim destRet As New V61.Device.UserAuth.CTrackInfoCollection()
            For Each refSource As V66.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, so such an entry is added
                ' to the result as Nothing rather than skipped.
                destRet.Add(ConvertItem(refSource, Nothing, oAppOption, IsMonochrome))
            Next
            Return destRet
        End Function

        ''' <summary>
        ''' Refills existing destination slots rather than appending. It first collects the indices
        ''' of qualifying destination entries, then pairs them in order with qualifying source
        ''' items, and returns how many slots were overwritten. destList itself is never reassigned;
        ''' only the objects it holds are changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V66.Device.UserAuth.CTrackInfoCollection _
                                             , ByRef destList As V61.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             , ByVal IsMonochrome As Boolean) As Integer

            Dim arrUpdateIndex() As Integer = Nothing
            Dim intRecordCount As Integer = 0
            Dim intUpdateCount As Integer = 0

            ' When intStartIndex is past the last destination entry, nothing is scanned and the
            ' function returns 0.
            If intStartIndex <= (destList.Count - 1) Then
                For intIndex As Integer = intStartIndex To destList.Count - 1

                    ' Only Appended and Modified entries become target slots. Their empty Case
                    ' bodies fall through to the recording step, while every other flag skips the
                    ' entry.
                    Select Case destList(intIndex).EditFlag
                        Case V61.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case V61.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' The index array grows by one element per qualifying entry, so
                    ' arrUpdateIndex(k) holds the k-th target slot in destination order.
                    ReDim Preserve arrUpdateIndex(intRecordCount)
                    arrUpdateIndex(intRecordCount) = intIndex
                    intRecordCount += 1
                Next


                If intRecordCount > 0 Then

                    For Each refSource As V66.Device.UserAuth.CTrackInfo In sourceList

                        ' Source items count only when flagged Registered, Appended or Deleted.
                        ' For example, with target slots {1, 3} and source flags Modified,
                        ' Registered, Appended, Registered: the Modified item is skipped, the
                        ' first Registered item fills slot 1, the Appended item fills slot 3, and
                        ' the loop then stops, returning 2.
                        Select Case refSource.EditFlag
                            Case V66.Device.Common.CEnumDefine.EEditFlag.Registered _
                               , V66.Device.Common.CEnumDefine.EEditFlag.Appended _
                               , V66.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Stops once every recorded slot has been filled, so extra
                                ' qualifying source items are ignored. If the source runs out
                                ' first, the remaining slots keep their old contents.
                                If intUpdateCount >= intRecordCount Then Exit For
                                intUpdateCount += 1
                                ' ConvertItem is passed the existing destination object, so it is
                                ' updated in place and the returned reference is not needed.
                                ConvertItem(refSource, destList(arrUpdateIndex(intUpdateCount - 1)), oAppOption, IsMonochrome)
                        End Select
                    Next
                End If
            End If

            Return (intUpdateCount)
        End Function

        ''' <summary>
        ''' Copies one source record into dest, or into a new V61 object when dest is Nothing, and
        ''' returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V66.Device.UserAuth.CTrackInfo _
                                          , ByVal dest As V61.Device.UserAuth.CTrackInfo _
                                          , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                          , ByVal IsMonochrome As Boolean) As V61.Device.UserAuth.CTrackInfo

            ' A missing source yields Nothing, and dest is left untouched.
            If source Is Nothing Then Return Nothing


            If dest Is Nothing Then dest = New V61.Device.UserAuth.CTrackInfo

            With dest

                ' A new settings object is always built, replacing any settings the destination
                ' already had instead of updating them.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' Without a source counter, the destination keeps whatever TrackCounter it already
                ' held.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V61.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each counter list is replaced by a newly filled collection, so entries
                        ' previously held by the destination are dropped. Each of the five source
                        ' lists is read without a null check and must therefore exist.
                        .TotalCounterList = New V61.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New V61.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New V61.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New V61.Device.UserAuth.Parameter.CTypeCounterCollection


                        For intIndex As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next


                        .TotalSizeCounterList = New V61.Device.UserAuth.Parameter.CSizeCounterCollection

                        For intIndex As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If

                ' The source edit flag is mapped to the V61 flag through the shared helper rather
                ' than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied as is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function
        ''' <summary>
        ''' IsMonochrome=TrueはColor以外で、IsMonochrome=FalseはBannerサーバの場合
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V66.Device.UserAuth.Parameter.CTrackSetting _
                                           , ByRef dest As V61.Device.UserAuth.Parameter.CTrackSetting _
                                           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           , ByVal IsMonochrome As Boolean) As V61.Device.UserAuth.Parameter.CTrackSetting
            ' source is read without a null check, so the caller must supply one. The nested With
            ' blocks below write into dest's existing sub-objects, such as TotalPrint and
            ' FunctionLimit, rather than assigning new ones, so those sub-objects must already be
            ' present on dest.
            If dest Is Nothing Then dest = New V61.Device.UserAuth.Parameter.CTrackSetting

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

                    ' The colour restriction applies only when IsMonochrome is True and the option
                    ' BulkFunctionConvertTrueIsColor is False. In that case a value of "All"
                    ' becomes "BlackOnly" for copy, print and print-send, and any other value
                    ' passes through unchanged. For example, EnableCopy2 "All" becomes
                    ' "BlackOnly". If the option is True, "All" stays "All".
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
                    ' Scan and fax-send permissions are copied unchanged in every case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is passed ByRef, a caller's variable receives the new object, although the callers
        ''' in this class pass Nothing directly.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V66.Device.UserAuth.Parameter.CTypeCounter _
                                                    , ByRef dest As V61.Device.UserAuth.Parameter.CTypeCounter) As V61.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V61.Device.UserAuth.Parameter.CTypeCounter

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V66.Device.UserAuth.Parameter.CSizeCounter _
                                                   , ByRef dest As V61.Device.UserAuth.Parameter.CSizeCounter) As V61.Device.UserAuth.Parameter.CSizeCounter
            ' Creates the destination when none is given, then copies the size code and count. The
            ' source must not be Nothing.
            If dest Is Nothing Then dest = New V61.Device.UserAuth.Parameter.CSizeCounter


            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function

    End Class
End Namespace
