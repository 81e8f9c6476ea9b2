' Converts user-authentication track records from V66 data objects into V62 data objects.
' CreateCollection builds a new V62 list by converting every source item in order. MoveCollection
' instead overwrites existing destination items, from a start index onward, whose edit flag is
' Modified, taking eligible source items in order. Both go through ConvertItem, which converts the
' setting with ConvertTrackSetting and, when a counter exists, rebuilds its lists with
' ConvertTypeCounter and ConvertSizeCounter. The application option and the monochrome flag pass
' unchanged down to ConvertTrackSetting, where together they decide whether "All" function
' permissions become "BlackOnly".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V66Auth = DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports V62Auth = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports V66Common = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports V62Common = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V66toV62.UserAuth
    ''' <summary>
    ''' All members are Shared and the class has no fields, so each call depends only on its
    ''' arguments.
    ''' </summary>
    Public Class CTrack
#Region " Create Converted List "
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert and create list
        ''' </summary>
        ''' <param name="sourceList">Convert source list</param>
        ''' <param name="oAppOption">Application option</param>
        ''' <returns>Convert destination list</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As V66Auth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V62Auth.CTrackInfoCollection
            ' The destination keeps the source order, and an empty source gives an empty list.
            Dim destList As New V62Auth.CTrackInfoCollection
            For Each info As V66Auth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V62 item. A Nothing
                ' source entry makes ConvertItem return Nothing, and that Nothing is added, so
                ' positions stay aligned with the source.
                destList.Add(CTrack.ConvertItem(info, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
#End Region

#Region " Update Converted List "
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert and move to destination list
        ''' </summary>
        ''' <param name="sourceList">Convert source list</param>
        ''' <param name="destList">Convert destination list</param>
        ''' <param name="intStartIndex">Start index of destination list for updating</param>
        ''' <returns>Number of converted/updated items</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As V66Auth.CTrackInfoCollection, _
                                              ByRef destList As V62Auth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' arrayDest collects the destination indexes that may be overwritten, and iSourceCount
            ' counts them. intDestIndex counts how many were actually filled and is the return
            ' value.
            Dim i As Integer = 0, intDestIndex As Integer = 0, iSourceCount As Integer = 0
            Dim arrayDest() As Integer = Nothing
            With destList
                ' When intStartIndex is past the end, for example 5 with three items, nothing is
                ' scanned and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination items whose flag is Modified are collected as slots;
                        ' every other flag leaves that item untouched.
                        Select Case .Item(i).EditFlag
                            Case V62Common.CEnumDefine.EEditFlag.Modified, V62Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one per match, so the slot indexes stay in
                                ' ascending order. Example: start index 1 with items 1 to 4
                                ' flagged other, Modified, other, Modified gives arrayDest = {2,
                                ' 4} and iSourceCount = 2.
                                ReDim Preserve arrayDest(iSourceCount)
                                arrayDest(iSourceCount) = i
                                iSourceCount += 1
                            Case Else
                        End Select
                    Next
                    ' With no Modified slots, the source list is never read and 0 is returned.
                    If iSourceCount > 0 Then
                        ' Add sourceList's non-edited items and edited-flag items with dest's edited-flag from start index
                        For Each infoSource As V66Auth.CTrackInfo In sourceList
                            Select Case infoSource.EditFlag
                                ' Only these three source flags are taken; items with any other
                                ' flag are skipped and use no slot. Once every slot is filled, the
                                ' remaining items are not moved.
                                Case V66Common.CEnumDefine.EEditFlag.Registered, V66Common.CEnumDefine.EEditFlag.Modified, V66Common.CEnumDefine.EEditFlag.Modified
                                    ' The check comes before the conversion, so the loop stops
                                    ' exactly when the slots run out. Example: with two slots and
                                    ' three eligible source items, the third hits this check and 2
                                    ' is returned.
                                    If intDestIndex >= iSourceCount Then Exit For
                                    ' The existing destination object is changed in place and the
                                    ' return value is discarded. Its EditFlag, TrackSetting and
                                    ' IsExecuteCounterClear are replaced, while its TrackCounter
                                    ' is replaced only when the source has one.
                                    ConvertItem(infoSource, .Item(arrayDest(intDestIndex)), oAppOption, IsMonochrome)
                                    intDestIndex += 1
                                Case Else
                            End Select
                        Next
                    End If

                End If
            End With
            ' The count is of destination items overwritten, not of source items scanned.
            Return intDestIndex
        End Function
#End Region


#Region " Convert Item "
        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert Track Info item
        ''' </summary>
        ''' <param name="source">Convert source item</param>
        ''' <param name="dest">Convert destination item</param>
        ''' <returns>Converted value</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertItem(source As V66Auth.CTrackInfo, _
                                           dest As V62Auth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V62Auth.CTrackInfo
            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then Return Nothing


            ' dest is passed ByVal here, so a newly allocated object reaches the caller only
            ' through the return value.
            If dest Is Nothing Then dest = New V62Auth.CTrackInfo()

            Dim i As Integer
            With dest
                ' Setting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' Counter (Only main counter will convert)
                If source.TrackCounter IsNot Nothing Then
                    ' When the source has no counter, this block is skipped and dest keeps
                    ' whatever counter it already had.
                    .TrackCounter = New V62Auth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Type Counter List()
                        i = 0
                        ' Total
                        .TotalCounterList = New V62Auth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt from scratch, so old destination entries never
                        ' survive. A count of 0 leaves the list empty, but the source list itself
                        ' must exist.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        ' Copy
                        .CopyCounterList = New V62Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        ' Print
                        .PrintCounterList = New V62Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        ' Scan/Fax
                        .ScanFaxCounterList = New V62Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size Counter List
                        ' Total
                        .TotalSizeCounterList = New V62Auth.Parameter.CSizeCounterCollection
                        ' Only the total size counter list is carried over.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' Edit Flag
                .EditFlag = V66toV62.Common.CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is copied as is, whether or not a counter was
                ' converted.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert Track Setting item
        ''' </summary>
        ''' <param name="source">Convert source item</param>
        ''' <param name="dest">Convert destination item</param>
        ''' <returns>Converted value</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(source As V66Auth.Parameter.CTrackSetting, _
                                                   ByRef dest As V62Auth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V62Auth.Parameter.CTrackSetting

            ' dest is ByRef, so a caller passing a Nothing variable gets it set to the new object.
            ' ConvertItem passes a literal Nothing, so for that caller only the return value
            ' matters.
            If dest Is Nothing Then dest = New V62Auth.Parameter.CTrackSetting()

            With dest
                ' Identity, name, password and stop fields are copied one to one with no
                ' conversion.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' Total number allowed to print
                With .TotalPrint
                    ' The nested With blocks write into the sub-objects already on dest rather
                    ' than replacing them. Both the source and the destination sub-objects must
                    ' therefore be non-Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Black number allowed to print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Color number allowed to print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Color send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' Box
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both pairs of box limit values are copied, so either representation the V62
                    ' side reads stays consistent with the source.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' Function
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
                    ' The remapping applies only to a monochrome target when the option is off.
                    ' Example: IsMonochrome True, option False and EnableCopy2 "All" gives
                    ' "BlackOnly", while any other value passes through. If the target is not
                    ' monochrome, or the option is on, all three values are copied unchanged.
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' Convert All to BlackOnly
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
                    ' Scan and fax-send permissions are never remapped, whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert Type Counter Information
        ''' </summary>
        ''' <param name="source">Convert source item</param>
        ''' <param name="dest">Convert destination item</param>
        ''' <returns>The converted value.</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(source As V66Auth.Parameter.CTypeCounter, _
                                                  ByRef dest As V62Auth.Parameter.CTypeCounter) As V62Auth.Parameter.CTypeCounter
            ' The counter type and count are copied directly. source must not be Nothing, and a
            ' Nothing dest variable is replaced through ByRef.
            If dest Is Nothing Then dest = New V62Auth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        '''     Convert Size Counter List
        ''' </summary>
        ''' <param name="source">Convert source item</param>
        ''' <param name="dest">Convert destination item</param>
        ''' <returns>The converted value.</returns>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(source As V66Auth.Parameter.CSizeCounter, _
                                                  ByRef dest As V62Auth.Parameter.CSizeCounter) As V62Auth.Parameter.CSizeCounter
            ' The size code and count are copied the same way as in ConvertTypeCounter, with the
            ' same rule for a Nothing source and a ByRef dest.
            If dest Is Nothing Then dest = New V62Auth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region


    End Class

End Namespace
