' Converts user-authentication track records, each holding a track setting and its usage counters,
' from the V611 data-object model into the V72 model. CreateCollection builds a new V72 collection
' from a V611 one. MoveCollection instead writes V611 entries into existing V72 entries flagged
' Deleted or Modified, starting at a given index. Both go through ConvertItem, which passes the
' setting to ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' IsMonochrome is passed down to ConvertTrackSetting, where it changes how "BlackOnly" function
' limits are carried over; all methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V611toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V611toV72.UserAuth
    Public Class CTrack


        ''' <summary>
        ''' Passes Nothing as the destination, so every entry becomes a new V72 object and the
        ''' result keeps the order and count of sourceList. A Nothing entry in sourceList adds
        ''' Nothing, because ConvertItem returns Nothing for it. sourceList itself must not be
        ''' Nothing, since For Each reads it directly.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each source As DataObjectV611.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many V611 entries were written. Example: with intStartIndex 2 and destList
        ''' flags Modified, Registered, Deleted at indexes 2, 3 and 4, the slots are {2, 4}. Source
        ''' flags Registered, Deleted, Appended, Modified then send the Registered entry to 2 and
        ''' the Appended entry to 4. Deleted is skipped, and Modified stops the loop, so the result
        ''' is 2. destList is updated in place and never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim destIndex() As Integer = Nothing
            Dim editFlagIndex As Integer = 0
            Dim sourceIndex As Integer = 0
            Dim i As Integer

            With destList
                ' Work is done only when at least one entry remains from intStartIndex to the end
                ' of destList.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one per matching slot and stays Nothing when
                                ' nothing matches, which is why the second loop is guarded by
                                ' editFlagIndex > 0.
                                ReDim Preserve destIndex(editFlagIndex)

                                destIndex(editFlagIndex) = i
                                editFlagIndex = editFlagIndex + 1
                        End Select
                    Next

                    If editFlagIndex > 0 Then
                        Dim source As DataObjectV611.Device.UserAuth.CTrackInfo

                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Testing before converting caps the writes at the number of
                                    ' collected slots, pairing the nth qualifying source entry
                                    ' with the nth slot in order.
                                    If sourceIndex >= editFlagIndex Then Exit For
                                    ' The return value is not needed here, because the existing
                                    ' V72 object is passed in and filled in place, including its
                                    ' EditFlag, which is overwritten from the source.
                                    ConvertItem(source, destList.Item(destIndex(sourceIndex)), IsMonochrome)

                                    sourceIndex = sourceIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return sourceIndex
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. A given dest is overwritten
        ''' field by field and the same object is returned, while a Nothing dest gets a fresh
        ''' object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            If IsNothing(source) Then
                Return Nothing
            End If

            If IsNothing(dest) Then
                dest = New DataObjectV72.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so TrackSetting is always replaced by a newly built object
                ' rather than updating the one dest already held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had,
                ' which matters when MoveCollection reuses an existing object.
                If Not IsNothing(source.TrackCounter) Then
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each counter list is created anew before filling, so counts held by a
                        ' reused dest are discarded rather than merged.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next


                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' source and each of its nested parts (TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' BoxNumberLimit, FunctionLimit) are read without checks, so none may be Nothing. dest is
        ''' ByRef, so a caller's Nothing variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If IsNothing(dest) Then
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

                ' Only IsSend is carried over for ColorSend; its other members keep the values of
                ' the V72 object.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' On a colour device the three function-limit values are copied verbatim.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device a "BlackOnly" limit becomes "All", so "BlackOnly"
                        ' yields "All" and any other value, such as "All", passes through
                        ' unchanged. The same rule applies to print and print-send below.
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
                    ' Scan and fax-send limits are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count. ConvertItem passes a literal Nothing, so it gets a new
        ''' object for every counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If IsNothing(dest) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies size code and count in the same way, creating a new object when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If IsNothing(dest) Then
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
