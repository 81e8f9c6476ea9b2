' Converts user-auth track data from the V521 data objects into the V72 data objects.
' CreateCollection builds a fresh V72 collection by passing each source item through ConvertItem
' with no target, while MoveCollection writes converted source items into existing V72 items
' chosen by their edit flag. ConvertItem hands the setting block to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down
' unchanged and only ConvertTrackSetting reads it.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V521toV72.Common

Namespace V521toV72.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Builds a new collection with one entry per source item, in source order; each entry is a
    ''' newly allocated V72 object because ConvertItem gets Nothing as its target, and a Nothing
    ''' source item is added as Nothing.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                            IsMonochrome As Boolean) _
                                        As DataObjectV72.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' Pairs source and target items in order, so the k-th qualifying source is written into the
    ''' k-th qualifying target and the return value is how many were written. Example: intStartIndex
    ''' 1 and targets at 1..3 flagged Appended, another flag, Modified give slots {1,3}; sources
    ''' flagged Registered, another flag, Modified, Appended fill slots 1 and 3, the last source is
    ''' dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          IsMonochrome As Boolean) _
                                      As Integer
        ' intChangeBaseIndex lists the target slots, and intIndex both walks that list and counts
        ' converted items, which is why it is the return value.
        Dim intChangeBaseIndex() As Integer = Nothing, intChangeBaseIndexCount As Integer = 0, intIndex As Integer = 0
        With destList
            ' Nothing is converted unless intStartIndex is at most the last index of destList. In
            ' that case the function returns 0 and destList is untouched.
            If intStartIndex < .Count Then
                Dim intIdx As Integer
                For intIdx = intStartIndex To .Count - 1
                    ' Only targets flagged Modified or Appended become slots; targets with any
                    ' other flag are skipped and keep their contents.
                    Select Case .Item(intIdx).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' Grows the array by one element while keeping the entries already
                            ' stored, so its length always equals intChangeBaseIndexCount.
                            ReDim Preserve intChangeBaseIndex(intChangeBaseIndexCount)
                            intChangeBaseIndex(intChangeBaseIndexCount) = intIdx
                            intChangeBaseIndexCount += 1
                    End Select
                Next
                If intChangeBaseIndexCount > 0 Then
                    For Each SourceItem As DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                        ' Registered also qualifies on the source side, although a Registered
                        ' target never becomes a slot.
                        Select Case SourceItem.EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every slot has been filled; the remaining qualifying
                                ' sources are not converted and not counted.
                                If intIndex >= intChangeBaseIndexCount Then Exit For
                                ' The return value is ignored because the existing target object
                                ' is passed in and ConvertItem fills that object itself.
                                ConvertItem(SourceItem, .Item(intChangeBaseIndex(intIndex)), IsMonochrome)
                                intIndex += 1
                            Case Else
                                '処理なし
                        End Select
                    Next
                End If
            End If

        End With
        Return intIndex
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                       IsMonochrome As Boolean) _
                                       As DataObjectV72.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo
        With dest
            ' Passing Nothing makes ConvertTrackSetting allocate a new setting, so any setting
            ' dest already held is replaced, not updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' With no source counter, dest keeps whatever TrackCounter it already had, which is
            ' Nothing for a newly created dest.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intTypeCounterIdx As Integer = 0
                    ' Each counter list is created anew before copying, so entries from an earlier
                    ' counter are never mixed in, and items keep their source order.
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTypeCounterIdx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intTypeCounterIdx), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTypeCounterIdx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intTypeCounterIdx), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTypeCounterIdx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intTypeCounterIdx), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTypeCounterIdx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intTypeCounterIdx), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intSizeCounterIdx As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intSizeCounterIdx), Nothing))
                    Next
                End With
            End If
            ' The edit flag is converted between the two enum types by the shared helper rather
            ' than copied, and is set after the contents.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the setting field by field. The nested groups such as TotalPrint, BwPrint and
    ''' FunctionLimit are written into dest's existing sub-objects without being created here, so
    ''' they must be non-Nothing on dest, as must every group read from source.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                               IsMonochrome As Boolean) _
                                           As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        End If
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
            ' Only IsSend is taken from the source's colour-send group.
            .ColorSend.IsSend = source.ColorSend.IsSend
            'Trackはあるが、その中身にカラーコピーの項目が存在せず
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            With .FunctionLimit

                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy

                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' For a colour device the three values are copied as they are. For a monochrome
                ' device "BlackOnly" becomes "All" and any other value is copied unchanged, so a
                ' source EnablePrint2 of "BlackOnly" yields "All".
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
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
                ' Scan and fax-send limits are copied unchanged whatever IsMonochrome says.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' Custom patterns are always switched off and are never taken from the source.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. Because dest is ByRef, a Nothing variable passed in is
    ''' replaced by the new object, but the callers in this class pass a literal Nothing and use
    ''' only the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                                            As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter, copying the size code and count into dest or into a new
    ''' object when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                                            As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
