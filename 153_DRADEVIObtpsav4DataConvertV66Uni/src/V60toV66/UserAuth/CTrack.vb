Namespace V60toV66.UserAuth

    ''' <summary>
    ''' Converts user-auth track entries from the V60 objects to the V66 objects. Each Convert
    ''' method fills the destination it is given, or allocates one when that is Nothing, and returns
    ''' it.
    ''' </summary>
    Public Class CTrack

#Region "Create Collection"
        ''' <summary>
        ''' Convert Collection class to New edition
        ''' </summary>
        ''' <param name="sourceList">Source collection Class (Old edition)</param>
        ''' <returns>Convert destination collection Class (New edition)</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection

            ' Items are added in source order, one per source item, so index n of the result
            ' matches index n of sourceList.
            Dim returnList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, and that Nothing is still
                ' added as an entry.
                returnList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return returnList

        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        '''  Copies items of the old version of the collection into the new version of the collection.
        '''  The positions of the modified and deleted items of the new collection,
        '''  starting at the start location, are collected first,
        '''  then items of the old collection are converted into those positions.
        ''' </summary>
        ''' <param name="sourceList">[in]Old edition collection object</param>
        ''' <param name="destList">[in/out]new edition collection object</param>
        ''' <param name="intStartIndex">[in]adding start location of collection </param>
        ''' <returns>Integers: number of converted items </returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim index As Integer
            Dim arr As Integer() = Nothing
            Dim cnt As Integer = 0

            ' retains the index of the address of a new edition of the edit information Collection class
            Dim i As Integer = 0

            ' destList Adding the last item
            With destList
                If intStartIndex <= (.Count - 1) Then
                    ' 1, collect the positions of the edited items
                    For index = intStartIndex To (.Count - 1)
                        'collect only modified, deleted datum 
                        Select Case .Item(index).EditFlag
                            ' Only Modifed and Deleted entries become slots that may be
                            ' overwritten. Entries with any other flag are left as they are.
                            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                'skip that is not different
                                Continue For
                        End Select

                        'save index of datum is "Modifed" "Deleted"
                        ReDim Preserve arr(cnt)
                        ' arr holds the slot indexes in ascending order, cnt of them.
                        arr(cnt) = index
                        cnt += 1
                    Next
                    ' 2, convert into the collected positions
                    If cnt > 0 Then
                        '-------------------------------------
                        ' copy the items of old collection into the collected positions of new collection
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                            ' Only None, Added and DeleteFailed source items are moved. Items with
                            ' other flags are skipped and use no slot.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If i >= cnt Then Exit For
                                    ConvertItem(item, .Item(arr(i)), IsMonochrome)
                                    i += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' This is the number of items written, not cnt. Slots after the i-th keep their
            ' previous content.
            Return i

        End Function
#End Region

#Region "Convert Item"
        ''' <summary>
        ''' Convert one Item To New edition
        ''' </summary>
        ''' <param name="source">Source Class (Old edition)</param>
        ''' <param name="dest">Destination Class (New edition)</param>
        ''' <returns>Convert destination Class (New edition)</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo
            ' When we do not have the original data , skip process 
            If source Is Nothing Then Return Nothing

            ' When dest is given, its fields are overwritten in place and the same object is
            ' returned.
            If dest Is Nothing Then
                ' Allocate new item when  Destination item (new edition) does not exist 
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo
            End If

            Dim index As Integer

            With dest
                ' TrackSetting is always replaced by a new object, even when dest already had one,
                ' because Nothing is passed as the destination.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                '-------------------------------------------------------------------------
                ' Convert the member that does not intended to be replaced
                If Not (source.TrackCounter Is Nothing) Then
                    ' A new counter object replaces any existing one. When source.TrackCounter is
                    ' Nothing, dest keeps its current TrackCounter, which is Nothing for a freshly
                    ' allocated item.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each counter list is rebuilt from scratch, so no counters from a reused
                        ' dest remain. Element order and count match the source list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        '------------------------------
                        '  This object have a totalSizeCounterList property
                        '-----------------------------
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through GetEditFlag rather than assigned, because the
                ' V60 and V66 flags are different enum types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V60toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region

#Region "Convert TrackSetting"
        ''' <summary>
        ''' Convert CTrackSetting Class (Old edition)  To New edition
        ''' </summary>
        ''' <param name="source">Source Class (Old edition)</param>
        ''' <param name="dest">Destination Class (New edition)</param>
        ''' <returns>Convert destination Class (New edition)</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' When Destination class  (new edition) does not exist new allocate
            If dest Is Nothing Then
                ' source is used without a check, so it and its TotalPrint, BwPrint, ColorPrint,
                ' ColorSend, BoxNumberLimit and FunctionLimit members must not be Nothing.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                '  Copy the properties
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


                '-------------------------------------------------------------------------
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
                    ' On color devices the three copy and print permissions pass through
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' For MonoChrome data, In the case of"BlackOnly" , Replace by "All".
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            ' Any value other than exactly "BlackOnly" is copied as it is.
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax send permissions are copied unchanged for both monochrome and
                    ' color devices, as only copy and print values get the BlackOnly replacement.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
#End Region

#Region "Convert Counter "
        ''' <summary>
        ''' Convert CTypeCounter class(Old edition) To New edition
        ''' </summary>
        ''' <param name="source">Source Class (Old edition)</param>
        ''' <param name="dest">Destination Class (New edition)</param>
        ''' <returns>Convert destination Class (New edition)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' When Destination class  (new edition) does not exist new allocate
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The counter type and count are copied as they are, with no mapping between
                ' editions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CSizeCounter class(Old edition) To new edition
        ''' </summary>
        ''' <param name="source">Source Class (Old edition)</param>
        ''' <param name="dest">Destination Class (New edition)</param>
        ''' <returns>Convert destination Class (New edition)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' When Destination class  (new edition) does not exist new allocate
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied as they are, with no mapping between
                ' editions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region


    End Class

End Namespace
