' Converts user-auth track records, meaning each track's settings and usage counters, from the V55
' data objects into the V72 ones. CreateCollection builds a new V72 collection, while
' MoveCollection overwrites existing V72 slots whose edit flag is Modified or Appended. Both go
' through ConvertItem, which fills one record and hands the setting block and each counter to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. IsMonochrome passes unchanged
' down to ConvertTrackSetting, the only place where it alters a value. All members are Shared and
' keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V55toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter

Namespace V55toV72.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

            Dim collection As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V72 record. A Nothing
                ' entry in sourceList is added as Nothing, and an empty sourceList yields an empty
                ' collection.
                collection.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return collection

        End Function

        ''' <summary>
        ''' Writes qualifying source rows into existing destination slots and returns how many were
        ''' written. Returns 0 and leaves destList untouched when intStartIndex is past the
        ''' last slot, or when no slot from there on is marked SET or APPEND.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            ' Grows by one per matching slot and holds the destination indexes, in ascending
            ' order, that are open to overwriting.
            Dim arrIndex() As Integer = Nothing

            Dim intDestCount As Integer = 0

            With destList

                ' Exit Function in an Integer function returns 0.
                If intStartIndex >= .Count Then Exit Function

                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve keeps the indexes already recorded while making room
                            ' for this one.
                            ReDim Preserve arrIndex(intDestCount)
                            arrIndex(intDestCount) = i
                            intDestCount += 1
                    End Select
                Next i

                ' With no writable slot there is nothing to fill, so the source list is not even
                ' read.
                If intDestCount <= 0 Then Exit Function

                '確認した1件目のindexアドレスをセット
                Dim intCount As Integer = 0
                ' Source rows marked SET, APPEND or TRANSACT fill the recorded slots one by one.
                ' Once every recorded slot is filled, the remaining rows are not moved.
                For Each mSetrow As DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
                    ' Only Modified and Appended source rows are taken, and each one consumes the
                    ' next recorded slot in order. For example, with destList slots 2 and 4
                    ' flagged and slot 3 carrying another flag, a call with intStartIndex 2
                    ' records {2, 4}. Three flagged source rows then fill slots 2 and 4, and the
                    ' third row stops the loop, so the call returns 2.
                    Select Case mSetrow.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            If intCount >= intDestCount Then Exit For
                            ' The existing V72 object is passed in as dest, so ConvertItem writes
                            ' into it in place and the collection entry itself is not replaced.
                            ConvertItem(mSetrow, .Item(arrIndex(intCount)), IsMonochrome)
                            intCount += 1 'CountUP
                    End Select
                Next

                ' The count written is at most intDestCount, and is lower when there are fewer
                ' qualifying source rows than slots.
                Return intCount
            End With

        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing even when dest was supplied, so any passed dest is
            ' left unchanged.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo

                '[dest].[] = [source].[]

                With dest

                    ' Nothing is passed here, so TrackSetting is always replaced by a newly built
                    ' object, even when dest already had one.
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                    ' When the source has no counter block, dest.TrackCounter is left as it was.
                    ' For a reused dest that means its old counters stay in place.
                    If (source.TrackCounter Is Nothing) = False Then
                        .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType

                            Dim i As Integer = 0

                            ' Each counter list is rebuilt from scratch, so entries in the old
                            ' destination lists never carry over. The lists are read without a
                            ' Nothing check, so each source list must exist whenever TrackCounter
                            ' does.
                            .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next

                            .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next

                            .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next

                            .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next

                            ' Size counters use a separate collection and converter because they
                            ' key counts by SizeCode instead of CounterType.
                            .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next

                        End With
                    End If

                    ' The V55 edit flag is mapped to the V72 enum through CCommon, so the two
                    ' enums are not assumed to share values.
                    .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With

                Return dest
            End If

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            ' Because dest is ByRef, a caller that passed a Nothing variable gets back the new
            ' object in that same variable.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

            '[dest].[] = [source].[]

            With dest
                ' Source is read without a Nothing check, so a V55 record with no TrackSetting
                ' throws here.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' The nested With blocks write into sub-objects that dest already holds and do not
                ' create them, so TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
                ' FunctionLimit must be non-Nothing on dest.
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
                    ' On colour devices the three colour-mode limits are copied as they are.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" restriction becomes "All", and any
                        ' other value is copied unchanged. For example, EnableCopy2 "BlackOnly"
                        ' with IsMonochrome True gives "All".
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
                    ' Scan and fax send limits are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Field-by-field copy into dest, which is created when the caller passes Nothing. The
            ' same object is returned so the call can be used inline in Add.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            '[dest].[] = [source].[]

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter: only SizeCode and Count are carried over.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            '[dest].[] = [source].[]

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class
End Namespace
