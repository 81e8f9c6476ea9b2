' Converts user-auth track records from the V66 data objects to the V65 ones. CreateCollection
' builds a new V65 list, while MoveCollection writes into V65 entries that already exist and are
' marked Appended or Modified. Both hand each record to ConvertItem, which uses
' ConvertTrackSetting for the settings and ConvertTypeCounter and ConvertSizeCounter to rebuild
' the counter lists. The monochrome flag and the app option together decide whether "All" copy,
' print and print-send permissions are narrowed to "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V66toV65.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Builds a fresh V65 list in source order, passing Nothing as the destination so each item
        ''' gets a new object. A Nothing source item is added as a Nothing entry, because
        ''' ConvertItem returns Nothing for it. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                                oAppOption As CAppOption, _
                                                IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection
            Dim trackInfoItem As DataObjectV66.Device.UserAuth.CTrackInfo

            ' The loop reads sourceList with no null check, so the source collection itself must
            ' not be Nothing.
            For Each trackInfoItem In sourceList
                destList.Add(ConvertItem(trackInfoItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList entries in place and returns how many were written.
        ''' Example: destList has 5 items and intStartIndex is 2. If items 2, 3 and 4 are flagged
        ''' Registered, Modified and Appended, the slots collected are {3, 4}. The first qualifying
        ''' V66 item fills slot 3, the next fills slot 4, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                                       ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                                       ByVal intStartIndex As Integer, _
                                                       oAppOption As CAppOption, _
                                                       IsMonochrome As Boolean) As Integer
            Dim cnt As Integer
            Dim updNo() As Integer = Nothing
            Dim updCnt As Integer = 0
            Dim hitCnt As Integer = 0
            Dim trackInfoItem As DataObjectV66.Device.UserAuth.CTrackInfo

            With destList
                ' When intStartIndex is past the last index, nothing is touched and 0 is returned.
                If intStartIndex <= (.Count - 1) Then
                    For cnt = intStartIndex To .Count - 1
                        Select Case .Item(cnt).EditFlag
                            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each matching slot, so updNo
                                ' stays Nothing when no slot matches.
                                ReDim Preserve updNo(updCnt)
                                updNo(updCnt) = cnt
                                updCnt = updCnt + 1
                        End Select
                    Next

                    If updCnt > 0 Then
                        For Each trackInfoItem In sourceList
                            ' Source items with any other edit flag are skipped and do not use up
                            ' a slot.
                            Select Case trackInfoItem.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Stops once every collected slot is filled, so extra source
                                    ' items are ignored. If there are fewer qualifying source
                                    ' items than slots, the remaining slots keep their old
                                    ' contents and the return value is smaller than updCnt.
                                    If hitCnt >= updCnt Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the return value is not needed.
                                    Call ConvertItem(trackInfoItem, destList.Item(updNo(hitCnt)), oAppOption, IsMonochrome)
                                    hitCnt = hitCnt + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return hitCnt
        End Function

        ''' <summary>
        ''' Copies one track into dest, or into a new V65 object when dest is Nothing, and returns
        ''' it. A Nothing source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo, _
                                                    ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
                                                    oAppOption As CAppOption, _
                                                    IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo
            Dim cnt As Integer

            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                'コピー先がナッシングならば生成
                dest = New DataObjectV65.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new settings object, so a
                ' reused dest always gets a replacement rather than an update. source.TrackSetting
                ' must be set, because its members are read without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is not assigned at all. A
                ' reused dest therefore keeps its previous counter.
                If (source.TrackCounter IsNot Nothing) Then
                    .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        cnt = 0
                        ' Each counter list is recreated before filling, so old entries from a
                        ' reused dest never mix with the converted ones. All five source lists
                        ' must be non-null for their Count to be read.
                        .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(cnt), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(cnt), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(cnt), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For cnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cnt), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For cnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cnt), Nothing))
                        Next
                    End With
                End If

                ' The V66 edit flag is mapped by Common.CCommon.GetEditFlag rather than copied
                ' directly. MoveCollection's slot matching depends on these V65 flags.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies settings field by field into dest, creating it when Nothing. Because dest is
        ''' ByRef, a caller's variable receives the new object. The nested members (TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are written through the
        ''' existing dest objects, so they must already exist on both source and dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                                            ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                                            oAppOption As CAppOption, _
                                                            IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                'コピー先がナッシングならば生成
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop


                ' Only Limit and IsLimitOn are copied for the total, while the black-and-white and
                ' color blocks also copy IsPrint.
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

                ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied verbatim with no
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
                    ' Because AndAlso is used, oAppOption is read only when IsMonochrome is True,
                    ' so it may be Nothing otherwise. Example: when monochrome and
                    ' BulkFunctionConvertTrueIsColor is False, an EnableCopy2 of "All" becomes
                    ' "BlackOnly". Any other value, such as an existing "BlackOnly", passes
                    ' through unchanged.
                    If IsMonochrome = True AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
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
                    ' Scan and fax-send permissions are never narrowed, whatever the monochrome
                    ' flag is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With


            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when Nothing, and returns it.
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
                                                           ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                'コピー先がナッシングならば生成
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating dest when Nothing, and returns it.
        ''' ConvertItem always passes Nothing here, so each entry becomes a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
                                                           ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                'コピー先がナッシングならば生成
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
