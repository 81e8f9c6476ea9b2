' Converts user-auth track data, meaning track settings and their usage counters, from the V52
' data objects into the V53 data objects. CreateCollection builds a new V53 collection from every
' source entry. MoveCollection instead writes source entries into existing destination entries
' flagged Appended or Modified, starting at a given index. Both rely on ConvertItem, which
' converts the setting with ConvertTrackSetting, rebuilds each counter list with
' ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through a shared helper.
' IsMonochrome is passed down to ConvertTrackSetting, where it changes "BlackOnly" function limits
' to "All".
Option Strict On
Option Explicit On
Option Infer Off

' $Id$

Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V52toV53.UserAuth
    Public Class CTrack

#Region "public function"
        ''' <summary>
        ''' Returns one entry per source entry, in source order, whatever the source edit flag is. A
        ''' Nothing source entry becomes a Nothing entry, because ConvertItem returns Nothing for
        ''' it. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection
            For Each sourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem build a new V53 object.
                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Only the items of destList are
        ''' changed; the variable itself is never reassigned. Example: with five entries, a start
        ''' index of 1, and entries 1 and 3 flagged Appended or Modified, indexList becomes {1, 3}.
        ''' The first two matching source entries overwrite entries 1 and 3, and the function
        ''' returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer, j As Integer
            ' Grows by one element per collected slot through ReDim Preserve. It stays Nothing
            ' when nothing matches, which the index > 0 check guards against.
            Dim indexList() As Integer = Nothing
            ' Counts the collected slots; MovedCount is later checked against it so indexList is
            ' never read past its end.
            Dim index As Integer = 0
            Dim MovedCount As Integer = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last
                ' index. This includes an empty destList.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        ' Destination entries with any other edit flag are neither collected nor
                        ' touched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve indexList(index)
                                indexList(index) = i
                                index += 1
                        End Select
                    Next

                    If index > 0 Then
                        For Each sourceItem As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each source entry flagged None, Execute or Delete overwrites
                                    ' the next collected slot, in order. Source entries flagged
                                    ' Add or Update are skipped and use no slot. Source entries
                                    ' beyond the slots are left out.
                                    If MovedCount >= index Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value is not needed. Its edit flag is replaced with
                                    ' the one mapped from the source entry.
                                    ConvertItem(sourceItem, .Item(indexList(MovedCount)), IsMonochrome)
                                    MovedCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return MovedCount
        End Function

#End Region

#Region "Convert DataObject"

        ''' <summary>
        ''' When dest is given, its fields are overwritten in place; otherwise a new object is
        ''' filled. If the source has no TrackCounter, the destination's TrackCounter is left as it
        ''' was.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
            ' Causes CreateCollection to add a Nothing entry for a Nothing source entry.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo()

            With dest
                ' Nothing is passed, so a new setting object always replaces any setting already
                ' on dest. ConvertTrackSetting reads source.TrackSetting without a Nothing check,
                ' so it must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                If (Not source.TrackCounter Is Nothing) Then
                    ' A new counter object with freshly built lists is used, so counts already on
                    ' dest are discarded, not merged.
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter is converted one for one, in order. An empty source list
                        ' leaves the new list empty. Each source list must not be Nothing, because
                        ' Count is read directly.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters carry a size code instead of a counter type, so they go
                        ' through ConvertSizeCounter.
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If
                ' The V52 and V53 edit flags are separate enums, so the value is mapped by the
                ' shared helper instead of being assigned directly.
                .EditFlag = DataConvertV55.UnityToUnity.V52toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Plain values are copied across. The nested groups, such as TotalPrint and FunctionLimit,
        ''' are written into dest's existing sub-objects, so those sub-objects must not be Nothing.
        ''' Because dest is ByRef, a caller's variable that was Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()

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
                    ' On a color device the three values are copied unchanged. On a monochrome
                    ' device, a "BlackOnly" value becomes "All", for example EnableCopy2
                    ' "BlackOnly" becomes "All", and any other value is copied as is. Scan and
                    ' fax-send limits below are copied in both cases.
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
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller's variable that was
        ''' Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter, creating the
        ''' destination when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
