' Converts user-auth track records from the V521 data objects into their V611 counterparts, field
' by field. CreateCollection builds a new V611 collection with one converted item per source item.
' MoveCollection instead writes converted source items into existing slots of a V611 list that are
' flagged Appended or Deleted. Both go through ConvertItem, which rebuilds the track setting with
' ConvertTrackSetting and each counter list with ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed down to ConvertTrackSetting, the only place where it changes values
' rather than letting them be copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter

Namespace V521toV611.UserAuth

    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state between calls.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Passing Nothing as the destination makes ConvertItem allocate a new V611 item for every
        ''' source entry, so the result shares no objects with any existing V611 list and keeps the
        ''' source order; an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection
            '1.Create Collection
            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection

            '2.move Collection
            For Each val As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(val, Nothing, IsMonochrome))
            Next

            '3.Return Collection
            Return result
        End Function

        ''' <summary>
        ''' Fills reusable slots of destList with converted source items and returns how many were
        ''' filled. All slots are found first, then source items are taken in order, so the nth
        ''' eligible source item lands in the nth eligible slot. Existing dest objects are updated
        ''' in place, so references held elsewhere see the new values.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' arrInt holds the destList indices of eligible slots in ascending order; it stays
            ' Nothing while no slot is found, which is why the second phase is guarded by
            ' intmovecount.
            Dim arrInt() As Integer = Nothing
            Dim intcount As Integer = 0
            Dim intmovecount As Integer = 0


            '1.Check Array Items
            With destList
                ' Nothing is moved unless intStartIndex is at or below the last index. For example,
                ' with 5 items a start of 5 returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The empty Appended and Deleted cases fall out of the Select to the code
                        ' that records the index; every other flag reaches Continue For and the
                        ' slot is left untouched.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' The array grows by one per found slot, so after the increment its length
                        ' always equals intmovecount.
                        ReDim Preserve arrInt(intmovecount)
                        arrInt(intmovecount) = i
                        intmovecount += 1
                    Next
                    '2.Change EditFlag
                    If intmovecount > 0 Then
                        ' Example: slots found at indices 2 and 4, and source items flagged
                        ' Registered, Modified, NotRegistered. The first goes into slot 2 and the
                        ' second into slot 4. The third meets intcount = 2 >= intmovecount and
                        ' ends the loop, so 2 is returned. Source items with any other flag are
                        ' skipped and use up no slot.
                        For Each objressource As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo In sourceList
                            Select Case objressource.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' The check comes before conversion, so no position past the
                                    ' end of arrInt is read once every slot is used.
                                    If intcount >= intmovecount Then Exit For
                                    ' The return value is not needed because the dest item is
                                    ' modified in place. Its EditFlag is overwritten from the
                                    ' source flag, so the Appended or Deleted marker that made the
                                    ' slot eligible is gone afterwards.
                                    ConvertItem(objressource, .Item(arrInt(intcount)), IsMonochrome)
                                    intcount += 1
                                    Exit Select
                            End Select
                        Next
                    End If
                End If
            End With

            ' intcount is below the number of slots when the source runs out of eligible items. It
            ' is 0 when the start index is past the end or no slot is eligible.
            Return intcount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest; otherwise fills dest, or a
        ''' new item when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo

            Dim intcount As Integer
            With dest
                ' The track setting is always rebuilt as a new object rather than written into the
                ' one dest already holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, a reused dest keeps whatever TrackCounter it
                ' already had, and a new dest keeps the one it was constructed with.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intcount = 0
                        '----241009 Extend I/F one to many START----
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intcount), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intcount), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intcount), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intcount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intcount), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intcount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intcount), Nothing))
                        Next
                        '----241009 Extend I/F one to many END----
                    End With
                End If
                ' The edit flag is mapped between the two enum types by Common.CCommon.GetEditFlag
                ' rather than copied, and it replaces whatever flag the dest item had before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a caller variable holding Nothing receives the new object as well as
        ''' the return value. Grouped sub-settings such as TotalPrint and FunctionLimit are written
        ''' into the objects dest already holds, not replaced.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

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

                    ' For colour devices the three mode strings are copied as they are. On a
                    ' monochrome device a "BlackOnly" value becomes "All" and any other string is
                    ' copied; for example EnableCopy2 "BlackOnly" turns into "All", while any
                    ' different EnableCopy2 value passes through unchanged.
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
                    ' Scan and fax modes are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                '------------------Custom Pattern Change-b----------------
                With .CopyCustomPattern
                    ' Custom patterns are not taken from the source; both are always switched off
                    ' in the result, whatever dest held before.
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
                '------------------Custom Pattern Change-e----------------
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing; because dest is
        ''' ByRef, a caller variable holding Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '----241009 Extend I/F start----
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter for size code and count: a Nothing
            ' dest is replaced by a new size counter, which the ByRef parameter hands back to the
            ' caller's variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
        '----241009 Extend I/F end----

    End Class

End Namespace
