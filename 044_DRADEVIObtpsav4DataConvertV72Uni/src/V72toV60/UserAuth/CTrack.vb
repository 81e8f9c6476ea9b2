' Converts user-authentication track data from the V72 object model into the V60 object model.
' CreateCollection builds a new V60 collection by converting every source item, while
' MoveCollection writes converted source items into existing destination slots in place.
' ConvertItem converts one track: it hands the settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. For a monochrome target, unless the app
' option says otherwise, "All" copy and print permissions become "BlackOnly". Each Convert method
' fills the destination it is given, or creates one when given Nothing, and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V72toV60.UserAuth
    ''' <summary>
    ''' Holds no state and declares only Shared functions, so calls need no set-up and no particular
    ''' order.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' トラック一覧生成
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection
            ' Source order is kept, so entry n of the result comes from entry n of sourceList.
            Dim retValue As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

            'インスタンス生成後戻り値に設定するように修正
            retValue = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection()
            For Each itemX As CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V60 object.
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing
                ' is added, so the counts of the two lists still match.
                retValue.Add(ConvertItem(itemX, Nothing, oAppOption, IsMonochrome))
            Next

            Return retValue
        End Function
        ''' <summary>
        ''' Pairs eligible source items with eligible destination slots in order and returns how
        ''' many were written. Example: destList has 5 items, intStartIndex is 1, and only slots 1
        ''' and 3 are Appended or Registered, so destIndexArray is {1, 3}. If three source items are
        ''' eligible, the first goes into slot 1, the second into slot 3, the third is skipped, and
        ''' the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer

            ' Starts as Nothing and grows by one element for each eligible slot, so its length
            ' always equals countTrackID.
            Dim destIndexArray() As Integer = Nothing
            Dim countTrackID As Integer = 0
            Dim countUserID As Integer = 0
            Dim intLoop As Integer

            With destList

                ' Only slots from intStartIndex on are scanned, and the test is strictly less than
                ' Count. A start index past the last item therefore converts nothing and
                ' returns 0.
                If (intStartIndex < .Count) Then
                    For intLoop = intStartIndex To .Count - 1
                        ' Only Appended or Registered destination slots may be overwritten. Slots
                        ' with any other flag, including Modified, are left untouched.
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve destIndexArray(countTrackID)
                                destIndexArray(countTrackID) = intLoop
                                countTrackID += 1
                        End Select
                    Next intLoop

                    ' When no eligible slot exists, sourceList is never walked and the function
                    ' returns 0.
                    If countTrackID > 0 Then
                        For Each itemX As CTrackInfo In sourceList
                            Select Case itemX.EditFlag
                                ' Source items also qualify when Modified. Items with other flags
                                ' are skipped and use up no destination slot.
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Checked before converting, so destIndexArray is never
                                    ' indexed past its last element once every collected slot is
                                    ' filled.
                                    If countUserID >= countTrackID Then Exit For
                                    ' The existing destination item is passed in, so ConvertItem
                                    ' mutates it in place and its return value is not needed. The
                                    ' slot's EditFlag is replaced by the mapped flag of the source
                                    ' item.
                                    ConvertItem(itemX, .Item(destIndexArray(countUserID)), oAppOption, IsMonochrome)
                                    countUserID += 1
                            End Select
                        Next

                    End If

                End If

            End With
            ' Never larger than the number of eligible destination slots or the number of eligible
            ' source items.
            Return countUserID
        End Function
        ''' <summary>
        ''' dest is ByVal, so a replacement created inside this method reaches the caller only
        ''' through the return value. MoveCollection relies instead on the mutation of an existing
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal [source] As CTrackInfo, ByVal [dest] As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, _
                                   oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo

            ' A missing source returns Nothing and leaves any supplied dest unchanged.
            If [source] Is Nothing Then Return Nothing

            If [dest] Is Nothing Then
                [dest] = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo()
            End If
            Dim target As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo = [dest]

            With target
                ' Passes Nothing, so a new V60 setting object is always built, and it replaces any
                ' TrackSetting that dest already had instead of updating it.
                .TrackSetting = ConvertTrackSetting([source].TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is not assigned, so a reused
                ' dest keeps its previous counter.
                If [source].TrackCounter IsNot Nothing Then
                    ' A new counter object and new lists are created each time, so the destination
                    ' lists hold exactly the source entries in source order, with no leftovers.
                    .TrackCounter = New DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = [source].TrackCounter.TrackID
                        .TrackType = [source].TrackCounter.TrackType
                        Dim index As Integer = 0
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' An empty source list gives "For 0 To -1", which runs no iterations and
                        ' leaves an empty collection.
                        For index = 0 To [source].TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter([source].TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To [source].TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter([source].TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To [source].TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter([source].TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To [source].TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter([source].TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Paper-size entries go through ConvertSizeCounter, because their key is a
                        ' size code rather than a counter type.
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To [source].TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter([source].TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' The two models use different EEditFlag enums, so the value is mapped through
                ' GetEditFlag instead of being assigned directly.
                .EditFlag = V72toV60.Common.CCommon.GetEditFlag([source].EditFlag)
                .IsExecuteCounterClear = [source].IsExecuteCounterClear

            End With

            Return [dest]

        End Function

        ''' <summary>
        ''' トラック設定変換
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef [dest] As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                       oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting


            ' dest is ByRef, so a newly created instance is also written back to the caller's
            ' variable. ConvertItem passes a literal Nothing and uses the return value instead.
            If [dest] Is Nothing Then
                [dest] = New DataObjectV60.Device.UserAuth.Parameter.CTrackSetting()
            End If
            Dim target As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting = [dest]

            With target
                .TrackID = [source].TrackID
                .TrackType = [source].TrackType
                .TrackName = [source].TrackName
                .TrackInfo = [source].TrackInfo
                .EnableTrackPassword = [source].EnableTrackPassword
                .TrackPassword = [source].TrackPassword
                .AccountStop = [source].AccountStop

                ' The nested groups are assigned field by field into dest's existing sub-objects.
                ' This depends on the V60 CTrackSetting already holding non-null TotalPrint,
                ' BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit objects.
                With .TotalPrint
                    .Limit = [source].TotalPrint.Limit
                    .IsLimitOn = [source].TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = [source].BwPrint.IsLimitOn
                    .IsPrint = [source].BwPrint.IsPrint
                    .Limit = [source].BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = [source].ColorPrint.IsLimitOn
                    .IsPrint = [source].ColorPrint.IsPrint
                    .Limit = [source].ColorPrint.Limit
                End With

                ' Only IsSend is carried over for ColorSend.
                .ColorSend.IsSend = [source].ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = [source].BoxNumberLimit.IsLimitOn
                    .Limit = [source].BoxNumberLimit.Limit
                    .LimitOn = [source].BoxNumberLimit.LimitOn
                    .LimitValue = [source].BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    .IsEnableBox = [source].FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = [source].FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = [source].FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = [source].FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = [source].FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = [source].FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = [source].FunctionLimit.IsEnableUsbRead
                    .IsEnableFileUpload = [source].FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = [source].FunctionLimit.IsEnableFileDownload

                    '--- 機能制限(コピー、プリント)
                    If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
                        ' This branch runs for a monochrome target when
                        ' BulkFunctionConvertTrueIsColor is False. Here each "All" permission
                        ' becomes "BlackOnly" and any other value passes through unchanged.
                        ' Example: EnableCopy2 "All" becomes "BlackOnly".
                        If [source].FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = [source].FunctionLimit.EnableCopy2
                        End If
                        If [source].FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = [source].FunctionLimit.EnablePrint2
                        End If
                        If [source].FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = [source].FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        ' For a color target, or when the option is True, the three permissions
                        ' are copied exactly as they are.
                        .EnableCopy2 = [source].FunctionLimit.EnableCopy2
                        .EnablePrint2 = [source].FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = [source].FunctionLimit.EnablePrintSend2
                    End If

                    ' Scan and fax-send permissions are never remapped, whatever the monochrome
                    ' setting.
                    .EnableScan2 = [source].FunctionLimit.EnableScan2
                    .EnableFaxSend2 = [source].FunctionLimit.EnableFaxSend2

                End With

            End With

            Return [dest]

        End Function

        ''' <summary>
        ''' カウンタ設定（紙種系）変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef [dest] As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            ' Only CounterType and Count are copied. A dest passed by reference is filled in place
            ' and also returned.
            If [dest] Is Nothing Then
                [dest] = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If
            Dim target As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter = [dest]

            With target
                .CounterType = [source].CounterType
                .Count = [source].Count
            End With

            Return [dest]

        End Function
        ''' <summary>
        ''' カウンタ設定（用紙サイズ）変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef [dest] As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

            ' Only SizeCode and Count are copied. As with type counters, a Nothing dest is
            ' replaced by a new instance, and that instance is visible through both the ByRef
            ' argument and the return value.
            If [dest] Is Nothing Then
                [dest] = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter()
            End If
            Dim target As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter = [dest]

            With target
                .SizeCode = [source].SizeCode
                .Count = [source].Count
            End With

            Return [dest]

        End Function

    End Class
End Namespace
