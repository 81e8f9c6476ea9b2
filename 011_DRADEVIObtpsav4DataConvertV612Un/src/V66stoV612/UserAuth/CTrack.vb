' Converts user-auth tracking records from the DataObjectV66s model into the DataObjectV612 model.
' CreateCollection builds a new destination list, while MoveCollection overwrites selected entries
' already in a destination list. Both pass each source record to ConvertItem, which hands the
' track setting to ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter
' and ConvertSizeCounter. ConvertItem also translates the edit flag with CCommon.GetEditFlag. The
' IsMonochrome flag is threaded down from the collection functions and is read only when
' converting three function-limit values.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V66stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataObjectV66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV612.UserAuth
    Public Class CTrack
#Region "Public Functions"

        ''' <summary>
        ''' Produces one destination entry per source entry, in source order, and an empty
        ''' collection for an empty source. ConvertItem is passed Nothing as its target, so it
        ''' allocates each item. A Nothing source entry adds Nothing to the list, because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As Device.UserAuth.CTrackInfoCollection

            Dim destList As New Device.UserAuth.CTrackInfoCollection

            For Each sourceItem As DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList

                destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))

            Next

            Return destList

        End Function


        ''' <summary>
        ''' Reuses existing destination entries instead of appending new ones, and returns how many
        ''' were overwritten. Only the items inside destList change; the collection reference itself
        ''' is never replaced despite being ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByRef destList As Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            Dim movedcount As Integer = 0
            ' Collects the indices of usable destination slots, growing by one element per slot
            ' found. If slots 1 and 3 qualify from intStartIndex 1, fromIndex becomes {1, 3} and j
            ' becomes 2.
            Dim fromIndex() As Integer = Nothing
            Dim j As Integer = 0

            With destList

                ' When intStartIndex is beyond the last index, nothing is written and 0 is
                ' returned.
                If intStartIndex <= (.Count - 1) Then

                    For i = intStartIndex To .Count - 1

                        ' A slot is usable only if its EditFlag is Modified or Registered; every
                        ' other flag skips the slot.
                        Select Case .Item(i).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve fromIndex(j)
                        fromIndex(j) = i
                        j += 1

                    Next

                    If j > 0 Then

                        For Each sourceItem As DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList

                            ' Source entries qualify when Appended, Modified or Registered.
                            ' Non-qualifying entries are skipped without using up a slot. With
                            ' three qualifying sources and fromIndex {1, 3}, the first two
                            ' overwrite slots 1 and 3, and 2 is returned.
                            Select Case sourceItem.EditFlag

                                Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' The n-th copied source entry fills the n-th usable slot;
                                    ' qualifying source entries beyond the usable slots are not moved.
                                    If movedcount >= j Then Exit For
                                    ' The existing destination object is filled in place and the
                                    ' return value is discarded. The slot's EditFlag is therefore
                                    ' replaced by the mapped flag of the source entry.
                                    ConvertItem(sourceItem, .Item(fromIndex(movedcount)), IsMonochrome)
                                    movedcount += 1
                            End Select
                        Next

                    End If

                End If

            End With

            Return movedcount

        End Function


        Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CTrackInfo, ByVal dest As Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing, and no destination object is created.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New Device.UserAuth.CTrackInfo
            End If


            Dim i As Integer

            With dest

                ' Nothing is passed as the target, so a new setting object always replaces any
                ' setting already on a reused destination. source.TrackSetting must be present,
                ' because ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left untouched. A
                ' destination reused by MoveCollection therefore keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then

                    .TrackCounter = New Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' Each counter list is replaced by a fresh collection filled in source
                        ' order. Counts already held by a reused destination are discarded rather
                        ' than merged.
                        .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters carry a SizeCode instead of a CounterType, so they go
                        ' through ConvertSizeCounter.
                        .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' The two models use separate edit-flag enum types, so the value is mapped through
                ' CCommon.GetEditFlag rather than assigned. IsExecuteCounterClear is copied
                ' unchanged.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Because dest is ByRef, a newly allocated setting is assigned back to the caller's
        ''' variable as well as returned. The nested groups (TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend, BoxNumberLimit, FunctionLimit) are written into objects that dest already
        ''' holds, so those objects must exist on dest beforehand.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                ' The password is copied whether or not EnableTrackPassword is set.
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                With .TotalPrint

                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn

                End With

                'Add for V6.20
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
                'Add end for V6.20

                With .ColorSend

                    .IsSend = source.ColorSend.IsSend

                End With

                With .BoxNumberLimit

                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' independently. No consistency between the two pairs is enforced.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

                'Modify for V6.10

                With .FunctionLimit

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'Add for V6.20
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                    'Add for V6.1
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'Add End for V6.1

                    'Add for V6.12
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    'Add End for V6.12

                    'Add for V6.33
                    If Not (IsMonochrome) Then
                        ' When the target is not monochrome, the copy, print and print-send values
                        ' are carried over exactly.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome target a "BlackOnly" restriction is widened to "All",
                        ' and any other value is copied as is. For example, EnablePrint2 =
                        ' "BlackOnly" with IsMonochrome True becomes "All", while "All" stays
                        ' "All". The same rule is applied separately to each of the three fields.
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then       'Add for V6.10  SP1
                            .EnableCopy2 = "All"

                        Else                                        'Add for V6.10  SP1
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then       'Add for V6.10  SP1
                            .EnablePrint2 = "All"

                        Else                                        'Add for V6.10  SP1
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then       'Add for V6.10  SP1
                            .EnablePrintSend2 = "All"

                        Else                                        'Add for V6.10  SP1
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    'Add End for V6.33

                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' The scan and fax-send values are copied without regard to IsMonochrome.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                    'Modify end for V6.10

                End With

            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies the counter type and its count. As with ConvertTrackSetting, a Nothing dest is
        ''' replaced by a new object that also reaches the caller through the ByRef parameter.
        ''' source must be non-Nothing, since its members are read directly.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Mirrors ConvertTypeCounter but keys the count by SizeCode. ConvertItem calls it with
        ''' Nothing, so it always allocates a new counter there.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


#End Region

    End Class
End Namespace
