' Converts user-auth track records, meaning account settings plus usage counters, from the V53
' data objects into the V69 data objects. CreateCollection builds a new V69 collection from a V53
' one. MoveCollection instead overwrites existing V69 items in place, pairing them in order with
' eligible V53 items. Both send each record through ConvertItem, which hands the settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down to ConvertTrackSetting, the only place that reads it.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Namespace V53toV69.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Produces one V69 entry per source item, in source order, and an empty source gives an
        ''' empty collection. A Nothing source item makes ConvertItem return Nothing, and that
        ''' Nothing is added as an entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                               , ByVal IsMonochrome As Boolean) _
                                               As DataObjectV69.Device.UserAuth.CTrackInfoCollection
            Dim itemCollection As DataObjectV69.Device.UserAuth.CTrackInfoCollection = New DataObjectV69.Device.UserAuth.CTrackInfoCollection()
            Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo
            For Each sourceItem In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V69 object
                ' for each item.
                itemCollection.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next
            CreateCollection = itemCollection
        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: dest has 5 items,
        ''' intStartIndex is 2, and items 2 and 4 are Appended or Modified, so updateList becomes
        ''' {2, 4}. The first eligible source item then fills item 2 and the second fills item 4.
        ''' Any further source items are ignored, and the result is 2. If intStartIndex is past the
        ''' last index, nothing changes and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
                                             , ByRef destList As DataObjectV69.Device.UserAuth.CTrackInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal IsMonochrome As Boolean) _
                                             As Integer
            Dim destList_x As DataObjectV69.Device.UserAuth.CTrackInfoCollection
            Dim idx As Integer
            ' Grows by one slot per matching index through ReDim Preserve. It stays Nothing when
            ' no item matches, which is why the source loop is guarded by updateCnt > 0.
            Dim updateList() As Integer = Nothing
            Dim updateCnt As Integer = 0
            Dim convertCount As Integer = 0
            Dim sourceItem As DataObjectV53.Device.UserAuth.CTrackInfo
            destList_x = destList

            ' Items before intStartIndex are never examined or overwritten.
            If (intStartIndex <= destList_x.Count - 1) Then

                For idx = intStartIndex To destList_x.Count - 1
                    Select Case destList_x.Item(idx).EditFlag
                        Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve updateList(updateCnt)
                            updateList(updateCnt) = idx
                            updateCnt = updateCnt + 1
                    End Select
                Next

                If (updateCnt > 0) Then
                    ' Source items with any other edit flag are skipped and do not use up a
                    ' destination slot.
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected destination slot has been filled, so
                                ' updateList is never indexed past updateCnt - 1.
                                If convertCount >= updateCnt Then Exit For
                                ' The return value is discarded; the conversion is written into
                                ' the destination item passed as dest.
                                ConvertItem(sourceItem, destList_x.Item(updateList(convertCount)), IsMonochrome)
                                convertCount = convertCount + 1
                        End Select
                    Next
                End If

            End If

            destList_x = Nothing

            MoveCollection = convertCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest, or
        ''' a new object when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo _
                                          , ByVal dest As DataObjectV69.Device.UserAuth.CTrackInfo _
                                          , ByVal IsMonochrome As Boolean) _
                                          As DataObjectV69.Device.UserAuth.CTrackInfo
            Dim idx As Integer

            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.UserAuth.CTrackInfo
            End If

            With dest

                ' Nothing is passed as the target, so the destination always receives a newly
                ' built CTrackSetting and any previous settings object on dest is replaced.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                ' had.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DataObjectV69.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        idx = 0
                        ' Each counter list is rebuilt from scratch, so earlier entries on dest
                        ' are dropped and the new list has the same count and order as the source
                        ' list.
                        .TotalCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, while the four lists above
                        ' go through ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                        Next

                    End With

                End If

                ' The V53 and V69 edit flags are different enum types, so the value is mapped
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = DataConvertV69.UnityToUnity.V53toV69.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies every setting field by field. Nested groups such as TotalPrint or FunctionLimit
        ''' are written into the instances dest already holds rather than replaced. Source is
        ''' dereferenced without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
                                                  , ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting _
                                                  , ByVal IsMonochrome As Boolean) _
                                                  As DataObjectV69.Device.UserAuth.Parameter.CTrackSetting

            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' Only Limit and IsLimitOn are copied for the total print group, while the
                ' black-and-white and color groups also carry IsPrint.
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
                    ' For color devices the three function limits are copied unchanged.
                    If (Not IsMonochrome) Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If

                    End If
                    ' Scan and fax-send limits are copied the same way whatever the IsMonochrome
                    ' flag.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, creating dest when Nothing. Because
        ''' dest is ByRef, the caller's variable receives the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
                                                 , ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) _
                                                 As DataObjectV69.Device.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by SizeCode instead of a counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
                                                 , ByRef dest As DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) _
                                                 As DataObjectV69.Device.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
