' Converts user-authentication track records from the V52 data object model into the V69 model.
' CreateCollection builds a new V69 collection from every source item. MoveCollection instead
' overwrites existing V69 entries flagged Appended or Registered, starting at a given index.
' ConvertItem handles one record: it passes the settings block to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag travels through
' every path down to ConvertTrackSetting, where it alone changes how three function-limit strings
' are mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V52toV69.UserAuth
    Public Class CTrack

#Region " CreateCollection "
        ''' <summary>
        ''' Each source item is converted into a freshly created destination, so the result has one
        ''' entry per source item in the same order. A Nothing item comes back from ConvertItem as
        ''' Nothing and is added as it is. A Nothing sourceList makes the For Each throw.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) _
         As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection()
            For Each itemSource As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(itemSource, Nothing, IsMonochrome))
            Next
            Return destList
        End Function
#End Region

#Region " MoveCollection "
        ''' <summary>
        ''' The first pass collects the indices of destination entries, from intStartIndex on, whose
        ''' EditFlag is Appended or Registered. The second pass pairs matching source items with
        ''' those slots in order and converts each one in place. For example, with start index 1 and
        ''' eligible entries at 1 and 3, three matching source items fill slots 1 and 3, the third
        ''' one stops the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim intIndex As Integer
            Dim intPos As Integer
            ' The array grows by one slot per eligible entry through ReDim Preserve. It stays
            ' Nothing when nothing matches, which is why the second pass is guarded by intPos > 0.
            Dim intIndexList() As Integer = Nothing
            intPos = 0
            Dim intCount As Integer = 0
            With destList
                ' When intStartIndex is Count or greater, nothing is converted and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        ' Only Appended and Registered entries become targets; entries with any
                        ' other flag keep their current data.
                        Select Case .Item(intIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve intIndexList(intPos)
                                intIndexList(intPos) = intIndex
                                intPos = intPos + 1
                        End Select
                    Next
                    If intPos > 0 Then
                        Dim itemSource As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo

                        For Each itemSource In sourceList
                            Select Case itemSource.EditFlag
                                ' Source items with other flags are skipped without advancing
                                ' intCount, so they use up no destination slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Matching source items beyond the last collected slot are
                                    ' not written.
                                    If intCount >= intPos Then Exit For
                                    ' Passing the existing list entry as dest makes ConvertItem
                                    ' fill that object in place, so its return value is not needed
                                    ' here.
                                    ConvertItem(itemSource, _
                                                        destList.Item(intIndexList(intCount)), IsMonochrome)
                                    intCount = intCount + 1
                            End Select
                        Next
                    End If
                End If
                ' Zero is returned when the start index is past the end, when no destination slot
                ' is eligible, or when no source item matches.
                Return intCount
            End With
        End Function
#End Region

#Region " ConvertItem "
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
        ''' Nothing, and returns it. When dest is reused and source.TrackCounter is Nothing, the
        ''' counter dest already holds is left unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) _
         As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo()
            With dest
                ' Nothing is passed as the target, so TrackSetting is always replaced by a new
                ' object rather than reusing the one on dest. ConvertTrackSetting reads source
                ' fields without a check, so source.TrackSetting being Nothing throws here.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object is built for every conversion, and each of its lists
                    ' starts empty. Re-converting into the same dest therefore never adds entries
                    ' to the old lists.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Counter entries are copied one for one in source order, so each V69 list
                        ' has the same length as its V52 list.
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If
                ' The V52 flag is translated to the V69 enum by GetEditFlag. MoveCollection
                ' depends on this value when a later pass selects target slots.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

#Region " ConvertTrackSetting "
        ''' <summary>
        ''' Copies the settings field by field. The nested groups (TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend, BoxNumberLimit, FunctionLimit) are written into the sub-objects dest already
        ''' holds rather than newly created ones. Because dest is ByRef, a caller that passes a
        ''' Nothing variable gets the new object back through that variable as well as through the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) _
         As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting()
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

                    ' On a colour device the three strings are copied verbatim. On a monochrome
                    ' device only the exact value "BlackOnly" is rewritten to "All" and any other
                    ' value passes through. For example, EnableCopy2 "BlackOnly" becomes "All"
                    ' when IsMonochrome is True and stays "BlackOnly" when it is False.
                    If IsMonochrome = False Then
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

                    ' The scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With
            Return dest
        End Function
#End Region

#Region " ConvertTypeCounter "
        ''' <summary>
        ''' Copies CounterType and Count into dest, creating it when Nothing. Because dest is ByRef,
        ''' the caller's variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) _
         As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

#Region " ConvertSizeCounter "
        ''' <summary>
        ''' Copies SizeCode and Count into dest, creating it when Nothing. As with
        ''' ConvertTypeCounter, a Nothing source makes the field reads throw.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) _
         As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
