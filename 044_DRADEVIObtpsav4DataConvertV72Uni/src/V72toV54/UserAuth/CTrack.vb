' Converts user-auth track data from the V72 data-object model into the V54 model, field by field.
' CreateCollection builds a new V54 collection with one converted item per source item.
' MoveCollection instead reuses existing V54 items, overwriting in place those flagged Registered
' or Modified from a start index onward. Both delegate to ConvertItem, which rebuilds the track
' setting through ConvertTrackSetting and each counter list through ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption and monochrome flag are passed through unchanged, and only
' ConvertTrackSetting reads them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV54.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Track info collection converter
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                              ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.UserAuth.CTrackInfoCollection
        ' The result keeps the enumeration order of sourceList, and an empty source gives an empty
        ' collection.
        Dim destList As New DataObjectV54.Device.UserAuth.CTrackInfoCollection
        For Each oSourceInfo As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a fresh V54 item. A Nothing element
            ' in sourceList makes ConvertItem return Nothing, and that Nothing is added as it is.
            destList.Add(ConvertItem(oSourceInfo, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Track info mover
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                                           ByRef destList As DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                                           ByVal intStartIndex As Integer, _
                                                           ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' arrIndex holds the destList positions that may be overwritten, and intArrIndex is its
        ' length. intIndex counts the items written and is the return value.
        Dim arrIndex() As Integer = Nothing
        Dim intArrIndex As Integer = 0
        Dim intIndex As Integer = 0
        With destList
            ' Slots are gathered only when intStartIndex is at or below the last index of destList.
            ' Otherwise nothing is overwritten and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                For i As Integer = intStartIndex To (.Count - 1)
                    If .Item(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered OrElse _
                    .Item(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' ReDim Preserve grows the array by one while keeping earlier entries, so
                        ' its length always equals intArrIndex.
                        ReDim Preserve arrIndex(intArrIndex)
                        arrIndex(intArrIndex) = i
                        intArrIndex += 1
                    End If
                Next
                ' With no eligible slot, sourceList is not read at all and 0 is returned.
                If intArrIndex > 0 Then
                    ' Qualifying source items fill the slots in order. Example: destList has 5
                    ' items, intStartIndex is 2, and items 2 and 4 are Registered or Modified, so
                    ' arrIndex is {2,4}. If three source items qualify, the first two are written
                    ' into items 2 and 4, the third hits Exit For, and 2 is returned.
                    For Each oSourceInfo As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                        Select Case oSourceInfo.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every gathered slot has been used, so any remaining
                                ' qualifying source items are dropped.
                                If intIndex >= intArrIndex Then Exit For
                                ' The return value is discarded. The write works because the
                                ' existing destList item is passed as dest and its members are
                                ' changed in place.
                                ConvertItem(oSourceInfo, .Item(arrIndex(intIndex)), oAppOption, IsMonochrome)
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intIndex
    End Function
    ''' <summary>
    ''' Track info item converter
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV54.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) _
                                        As DataObjectV54.Device.UserAuth.CTrackInfo
        ' A Nothing source gives Nothing even when dest was supplied, and dest is left untouched.
        If source Is Nothing Then
            Return Nothing
        Else
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Nothing is passed as dest here, so a new setting object always replaces whatever
                ' TrackSetting a reused dest had.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, TrackCounter is not assigned, so a reused dest
                ' keeps its previous counter.
                If source.TrackCounter Is Nothing = False Then
                    .TrackCounter = New DataObjectV54.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intLoop As Integer = 0

                        '/* Total Counter (CTypeCounter) */
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is replaced by a new collection rather than merged.
                        ' The source lists are read without a Nothing check, so they must exist
                        ' whenever TrackCounter does.
                        For intLoop = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        '/* Copy Counter (CTypeCounter) */
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        '/* Print Counter (CTypeCounter) */
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        '/* ScanFax Counter (CTypeCounter) */
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        '/* Total Size Counter (CSizeCounter)*/
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through CCommon.GetEditFlag instead of being assigned
                ' directly, because source and destination use separate EEditFlag enum types.
                .EditFlag = DataConvertV72.UnityToUnity.V72toV54.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End If

    End Function
    ''' <summary>
    ''' Track setting converter
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) _
                                               As DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a caller that passes a variable also receives the newly created
        ' object.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            ' source is not checked for Nothing, so it and its nested groups (TotalPrint, BwPrint,
            ' ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) must be non-Nothing.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' These With blocks write into dest's existing sub-objects rather than assigning new
            ' ones, so those sub-objects must already exist on dest.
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
            ' Only IsSend is carried over for ColorSend.
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                ' independently.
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
                ' For a monochrome device, unless the option BulkFunctionConvertTrueIsColor is
                ' set, an "All" permission for copy, print or print-send becomes "BlackOnly".
                ' Example: EnableCopy2 "All" becomes "BlackOnly", while a source value of
                ' "BlackOnly" is copied unchanged.
                If IsMonochrome = True AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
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
                    'value copy as is
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

                ' Scan and fax-send permissions are always copied as they are, whatever the
                ' monochrome setting.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        ' ConvertItem always passes Nothing as dest, so each counter it converts is a new object.
        ' Only CounterType and Count are carried over.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        ' Creates the size counter when dest is Nothing, then copies only SizeCode and Count from
        ' the source.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
