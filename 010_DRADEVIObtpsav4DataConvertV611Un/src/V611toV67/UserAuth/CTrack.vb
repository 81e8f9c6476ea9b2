' Converts user-authentication track data (per-track settings and usage counters) from the V611
' data objects to the V67 data objects. CreateCollection builds a new V67 collection item by item.
' MoveCollection instead overwrites existing V67 items whose edit flag is Appended or Modified.
' Both send each item through ConvertItem, which hands settings to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The oAppOption and IsMonochrome
' arguments pass unchanged down to ConvertTrackSetting, the only place they change the result, and
' all members are shared with no state kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace V611toV67.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CTrack


        ''' <summary>
        ''' Returns a new V67 collection with one converted item per source item, in source order. A
        ''' source item that is Nothing makes ConvertItem return Nothing, and that value is still
        ''' passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfoCollection
            ' Each call builds a fresh collection, so the caller's existing V67 data is never
            ' changed here.
            Dim destList As New DataObjectV67.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV611.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(source,  Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intIndexArray() As Integer = Nothing
            Dim intIndexOfdestArray As Integer = 0
            Dim intCopyCount As Integer = 0
            ' The destination collection is not replaced; its items are modified in place, so
            ' ByRef has no effect on the caller's reference.
            With destList
                ' Work happens only when intStartIndex is at or below the last index, so with no
                ' items from intStartIndex on, nothing is copied and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Pass one records the positions of destination items from intStartIndex on
                    ' that are Appended or Modified; all other items are left untouched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so it stays Nothing when
                                ' nothing matches, and the guard below covers that case.
                                ReDim Preserve intIndexArray(intIndexOfdestArray)
                                intIndexArray(intIndexOfdestArray) = i
                                intIndexOfdestArray += 1
                            Case Else
                                'Do nothing
                        End Select
                    Next

                    ' With no target positions, the source list is not walked at all and 0 is
                    ' returned.
                    If intIndexOfdestArray > 0 Then
                        Dim source As DataObjectV611.Device.UserAuth.CTrackInfo
                        ' Pass two pairs qualifying source items with the recorded positions in
                        ' order. For example, destination flags [Registered, Appended, Modified,
                        ' Registered] with intStartIndex 1 give positions {1, 2}. Source flags
                        ' [Modified, Registered, Deleted, Registered] then write the Registered
                        ' item into position 1 and the Deleted item into position 2, and the last
                        ' source item triggers the exit, returning 2.
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The check comes before conversion, so extra qualifying
                                    ' source items are ignored. If there are fewer of them than
                                    ' positions, the remaining positions keep their old contents,
                                    ' and the result is lower than the number of positions.
                                    If intCopyCount >= intIndexOfdestArray Then Exit For
                                    ' Passing the existing destination item makes ConvertItem
                                    ' overwrite it, including its EditFlag, which then takes the
                                    ' source item's mapped flag.
                                    CTrack.ConvertItem(source, .Item(intIndexArray(intCopyCount)), oAppOption, IsMonochrome)
                                    intCopyCount += 1
                                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                                    'Do nothing
                            End Select
                        Next
                    End If
                End If

            End With
            ' Number of destination items actually overwritten, from 0 up to the number of
            ' recorded positions.
            Return intCopyCount
        End Function
        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CTrackInfo
            Dim i As Integer
            With dest
                ' A new settings object is always built here, because Nothing is passed as dest,
                ' so any settings already on an existing dest item are replaced, not updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the source has no counter, an existing dest keeps its previous TrackCounter
                ' unchanged.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DataObjectV67.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is rebuilt from scratch in source order, so stale
                        ' entries on a reused dest cannot survive. Each source list must not be
                        ' Nothing, since its Count is read.
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped between the two versions' enums through the shared
                ' common helper, not copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and because dest is ByRef the caller's
        ''' variable then refers to that object. Source and its sub-objects must not be Nothing,
        ''' since every one is read.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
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
                    ' oAppOption is read only when IsMonochrome is True, because AndAlso
                    ' short-circuits, so callers may pass Nothing for it on colour conversions.
                    If IsMonochrome AndAlso (Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                        ' On a monochrome device, unless the option asks to treat the value as
                        ' colour, the permission value "All" becomes "BlackOnly". For example,
                        ' EnableCopy2 = "All", IsMonochrome True and
                        ' BulkFunctionConvertTrueIsColor False give "BlackOnly", while any other
                        ' value is copied as it is.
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
                    ' Scan and fax-send permissions are copied as they are, whatever the colour
                    ' mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies counter type and count. A Nothing dest is replaced through ByRef with a new
        ''' object, and ConvertItem always passes Nothing, so each entry becomes a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
