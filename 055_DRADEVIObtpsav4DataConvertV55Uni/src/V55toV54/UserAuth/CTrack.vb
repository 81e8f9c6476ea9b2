' Converts user-authentication track records, meaning each track's settings and usage counters,
' from V5.5 data objects into their V5.4 equivalents. CreateCollection builds a new V5.4
' collection. MoveCollection instead overwrites existing V5.4 entries that are flagged as appended
' or registered. Both go through ConvertItem, which hands the settings to ConvertTrackSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter. oAppOption and IsMonochrome only
' take effect in ConvertTrackSetting, where they decide whether colour function permissions are
' reduced to black only. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV54.Common

Namespace V55toV54.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Create Collection V5.4
        ''' </summary>
        ''' <param name="sourceList">Collection V5.5</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns>Collection V5.4</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CTrackInfoCollection

            ' Every source item yields one new V5.4 item in source order; passing Nothing as dest
            ' makes ConvertItem allocate a fresh object each time.
            Dim destList As New CTrackInfoCollection

            For Each clsPropaties As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, and that Nothing is what
                ' gets passed to Add.
                destList.Add(ConvertItem(clsPropaties, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Move value Collection V5.5 to V5.4 Collection
        ''' </summary>
        ''' <param name="sourceList">Collection V5.5</param>
        ''' <param name="destList">Collection V5.4</param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns>Number of objects have been moved</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' Holds the destList indices that may be overwritten, in ascending order; it stays
            ' Nothing until the first qualifying index is found.
            Dim intEditedArray() As Integer = Nothing
            Dim intEditedCount As Integer = 0

            Dim intReturnValue As Integer = 0

            '1.set accumulated list
            With destList
                ' If intStartIndex is past the last item, nothing is touched and 0 is returned.
                ' The same happens for an empty destList, where Count - 1 is -1.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        ' Only V5.4 entries flagged Appended or Registered count as writable
                        ' slots; every other flag skips the index without recording it.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per qualifying index, so its length
                        ' always equals intEditedCount.
                        ReDim Preserve intEditedArray(intEditedCount)
                        intEditedArray(intEditedCount) = i
                        intEditedCount += 1
                    Next

                    '2.Convert value and add to accumulated list
                    If 0 < intEditedCount Then
                        ' Step 2 pairs qualifying source items with the recorded slots in order,
                        ' and intReturnValue is both the slot cursor and the result. Example:
                        ' destList has 5 items, intStartIndex is 2, and the flags at 2, 3 and 4
                        ' are Appended, another flag and Registered, so the slots are {2, 4}. With
                        ' three qualifying source items, the first two are written into items 2
                        ' and 4, the third reaches Exit For, and 2 is returned.
                        For Each clsPropaties As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items flagged Registered, Appended or Modified are converted;
                            ' items with any other flag use no slot.
                            Select Case clsPropaties.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intReturnValue >= intEditedCount Then Exit For
                                    ' The existing V5.4 object is updated in place, so the return
                                    ' value is not needed. That object's EditFlag is replaced by
                                    ' the converted source flag.
                                    ConvertItem(clsPropaties, .Item(intEditedArray(intReturnValue)), oAppOption, IsMonochrome)
                                    intReturnValue += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destList items overwritten, which is never more than the
            ' number of writable slots or qualifying source items.
            Return intReturnValue
        End Function

        ''' <summary>
        ''' Convert Track user Infomation V5.5 to V5.4
        ''' </summary>
        ''' <param name="source">Track user Infomation V5.5</param>
        ''' <param name="dest">Track user Infomation V5.4</param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns>Track user Infomation V5.4</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As CTrackInfo

            ' A Nothing source gives Nothing even when dest was supplied, and dest is then left
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a new object created here reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            Dim i As Integer
            With dest
                ' TrackSetting is always rebuilt into a new object rather than updated in place,
                ' so any setting object already on a reused dest is replaced.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is not assigned, so a reused
                ' dest keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then

                    ' A fresh counter object and fresh lists are built, so converting into a
                    ' reused dest never appends onto its old counter entries.
                    .TrackCounter = New Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' Each of the four type-counter lists is copied one entry at a time in
                        ' index order through ConvertTypeCounter. Each entry becomes a new V5.4
                        ' object.
                        .TotalCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size counters use their own collection type and go through
                        ' ConvertSizeCounter instead.
                        .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With

                End If

                ' The V5.5 edit flag is mapped to the V5.4 enum by CCommon.GetEditFlag instead of
                ' being assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As Parameter.CTrackSetting, _
                                                   ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As Parameter.CTrackSetting

            ' dest is ByRef, so a CTrackSetting created here is also visible in the caller's
            ' variable. ConvertItem passes a literal Nothing, so it relies only on the return
            ' value.
            If dest Is Nothing Then
                dest = New Parameter.CTrackSetting
            End If
            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested objects such as TotalPrint and BwPrint are written member by member,
                ' so dest must already hold instances of them. Otherwise a With block on Nothing
                ' would throw a NullReferenceException.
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

                    '2014.11.17  Convert Color - BW
                    If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                        ' The If on the line above applies the monochrome reduction only when
                        ' IsMonochrome is True and the option BulkFunctionConvertTrueIsColor is
                        ' False. Because AndAlso short-circuits, oAppOption is not read when
                        ' IsMonochrome is False. Under the reduction, "All" becomes "BlackOnly"
                        ' for copy, print and print-send, and any other value is copied as is. For
                        ' example, EnableCopy2 = "All" on a monochrome target becomes "BlackOnly".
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

                    ' Scan and fax-send permissions are copied unchanged in every case, whatever
                    ' the monochrome setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter

            ' When dest is Nothing, the new counter object is returned and is also written back
            ' through ByRef. ConvertItem always passes Nothing here, so every call yields a new
            ' object.
            If dest Is Nothing Then
                dest = New Parameter.CTypeCounter
            End If

            With dest

                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter

            ' This follows the same create-if-Nothing rule as ConvertTypeCounter, but for counters
            ' keyed by paper size code.
            If dest Is Nothing Then
                dest = New Parameter.CSizeCounter
            End If

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function


    End Class


End Namespace
