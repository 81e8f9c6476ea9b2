' Converts V71 track records, each a setting plus optional counters, into V51. CreateCollection
' builds a fresh list by converting every entry. MoveCollection instead writes converted entries
' over selected slots of an existing V51 list. Both go through ConvertItem, which delegates the
' setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The app option and the monochrome flag are passed down only so
' ConvertTrackSetting can turn "All" limits into "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV51.UserAuth

    ''' <summary>
    ''' Class of CTrack
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Create collection instance when data has no changed
        ''' </summary>
        ''' <param name="sourceList">Track Collection Source</param>
        ''' <param name="oAppOption">App Option</param>
        ''' <param name="IsMonochrome">Is Monochrome Model</param>
        ''' <returns>Track Collection Destination</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV51.Device.UserAuth.CTrackInfoCollection
            ' Each entry is converted with no existing destination, so every V51 item is new and
            ' the order matches the V71 enumeration. A Nothing entry yields Nothing from
            ' ConvertItem, which is handed to Add as it is.
            Dim destList As New DataObjectV51.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Convert data from DataObjectV71 to DataObjectV51
        ''' </summary>
        ''' <param name="sourceList">Track Collection Source</param>
        ''' <param name="destList">Destination instance</param>
        ''' <param name="intStartIndex">Start index in the destination</param>
        ''' <param name="oAppOption">App Option</param>
        ''' <param name="IsMonochrome">Is Monochrome Model</param>
        ''' <returns>Number of converted items</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' Reuses V51 slots from intStartIndex onward whose flag is Registered or Deleted,
            ' filling them in ascending index order. The entries used are V71 entries flagged
            ' Registered, Modified or Deleted, taken in source order; other entries on either side
            ' are skipped. Returns how many slots were overwritten, which is at most the number of
            ' reusable slots.
            Dim i As Integer
            Dim intCount As Integer
            Dim arrDestIndex As Integer()
            Dim intCurrentItem As Integer

            arrDestIndex = Nothing
            intCount = 0
            intCurrentItem = 0

            With destList
                ' When intStartIndex is past the last index, nothing is scanned and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Registered, EEditFlag.Deleted
                                ' The index array grows by one per match. After the loop it holds
                                ' exactly intCount ascending indices, or stays Nothing when none
                                ' matched.
                                ReDim Preserve arrDestIndex(intCount)
                                arrDestIndex(intCount) = i
                                intCount = intCount + 1
                        End Select
                    Next
                    If intCount > 0 Then
                        For Each source As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every reusable slot is used, so surplus sources
                                    ' are ignored. Example: slots 2 to 4 flagged Registered,
                                    ' Appended, Deleted give reusable slots 2 and 4. Sources
                                    ' flagged Modified, Appended, Registered, Deleted then fill
                                    ' slot 2, skip one, fill slot 4 and exit, returning 2.
                                    If intCurrentItem >= intCount Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing dest object. That object's EditFlag is
                                    ' replaced by the source's mapped flag.
                                    ConvertItem(source, .Item(arrDestIndex(intCurrentItem)), oAppOption, IsMonochrome)
                                    intCurrentItem = intCurrentItem + 1
                            End Select
                        Next
                    End If
                End If

            End With

            Return intCurrentItem

        End Function

        ''' <summary>
        ''' Convert data from DataObjectV71 to DataObjectV51
        ''' </summary>
        ''' <param name="source">Source instance</param>
        ''' <param name="dest">Destination instance</param>
        ''' <param name="oAppOption">App Option</param>
        ''' <param name="IsMonochrome">Is Monochrome Model</param>
        ''' <returns>Destination instance, a copy of the object passed by the source argument</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV51.Device.UserAuth.CTrackInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV51.Device.UserAuth.CTrackInfo
            ' A Nothing source gives Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CTrackInfo
            With dest
                ' Nothing is passed as the destination, so the setting is always rebuilt as a new
                ' object. A reused dest gets a new TrackSetting object instead of having its old
                ' one refilled.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
                ' When the V71 entry has no counter, dest's TrackCounter is left as it was. For a
                ' slot reused by MoveCollection, that keeps the old counters.
                If source.TrackCounter IsNot Nothing Then
                    Dim i As Integer

                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each of the five counter lists is built new and filled entry by entry in
                        ' source order; the V71 lists must be non-null.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If
                ' EditFlag and the counter-clear request are copied after the data, so a slot
                ' reused by MoveCollection takes on the V71 entry's state.
                .EditFlag = DataConvertV71.UnityToUnity.V71toV51.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Requires the source and its nested blocks to be non-null. Dest is created only when
        ''' Nothing, and its nested blocks such as TotalPrint and FunctionLimit must already exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTrackSetting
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
                    ' The change applies only to a monochrome model when the app option does not
                    ' treat True as color. Example: copy "All" and print "Off" become copy
                    ' "BlackOnly" and print "Off". On a color model, or with that option set, all
                    ' three strings pass through unchanged.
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
                End With
            End With


            ' Grant permission automatically
            dest.ColorPrint.IsPrint = True
            dest.BwPrint.IsPrint = True
            dest.ColorSend.IsSend = True
            ' The three True assignments just above overwrite the copied V71 IsPrint and IsSend
            ' values, so every converted track leaves with print and send allowed.
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it only when Nothing. ConvertItem
        ''' always passes Nothing, so each call from there yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern for paper-size counters: size code and count are copied as they are.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
