' Converts track records from the V66s data model into the V69 model. CreateCollection builds a
' new V69 collection holding one converted item per source item. MoveCollection instead finds
' destination items flagged as deleted and overwrites them in place with the source items flagged
' Appended, Modified or Deleted. ConvertItem does the per-item work for both, passing the track
' setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome passes straight through to ConvertTrackSetting, the only place
' it changes any value.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V66stoV69.UserAuth

    Public Class CTrack

        '=============
        ' CTrackInfo系列(コレクションの場合のみ必要)
        '=============

        Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection
            ' Items keep the source order, and an empty source yields an empty collection.
            Dim Destlist As New DataObjectV69.Device.UserAuth.CTrackInfoCollection

            Dim sourceTrack As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CTrackInfo

            For Each sourceTrack In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new item each
                ' time; a Nothing source entry comes back as Nothing and is added as such rather
                ' than skipped.
                Destlist.Add(ConvertItem(sourceTrack, Nothing, IsMonochrome))
            Next

            Return Destlist
        End Function

        ''' <summary>
        ''' Returns how many destination slots were overwritten; the destination collection object
        ''' itself is never replaced, only its items are changed.
        ''' </summary>
        Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim count As Integer
            ' Holds the positions of deleted destination items, in ascending order, and grows by
            ' one element for each hit.
            Dim index As Integer()

            index = Nothing
            count = 0

            Dim cnt As Integer = 0
            With destList
                ' When intStartIndex is Count or higher, nothing is scanned and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Deleted 対象のインデックスを配列にストアする
                        Select Case .Item(i).EditFlag
                            ' Both of these enum members are treated as deleted.
                            Case DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DELETED, DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve to upper bound count keeps earlier entries and
                                ' adds one slot; for example, deleted items at 3 and 5 with
                                ' intStartIndex 2 give index = {3, 5} and count = 2.
                                ReDim Preserve index(count)
                                index(count) = i
                                count = count + 1
                        End Select
                    Next

                    ' Deletedは含まない
                    If count > 0 Then
                        ' Source items with any other flag are skipped and use up no slot.
                        For Each sourcetrack As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourcetrack.EditFlag
                                Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every deleted slot is filled, so extra qualifying
                                    ' source items are dropped; with 2 slots and 3 qualifying
                                    ' items, only the first two are written and 2 is returned.
                                    ' With fewer qualifying items than slots, the remaining slots
                                    ' keep their deleted flag.
                                    If cnt >= count Then Exit For
                                    ' The return value is ignored because ConvertItem writes into
                                    ' the existing destination item passed to it.
                                    ConvertItem(sourcetrack, .Item(index(cnt)), IsMonochrome)
                                    cnt = cnt + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' cnt never exceeds count, and it stays 0 when no deleted slot was found.
            Return cnt
        End Function
        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns the filled object.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV69.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CTrackInfo
            Dim i As Integer
            ' A Nothing source returns Nothing without creating or touching dest.
            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then dest = New DataObjectV69.Device.UserAuth.CTrackInfo
            With dest

                ' Passing Nothing here always gives the item a new setting object, even when an
                ' existing item is reused; source.TrackSetting must not be Nothing, because
                ' ConvertTrackSetting reads its members without checking.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without a source counter, dest.TrackCounter is left as it was: Nothing on a new
                ' item, or the old counter on a reused one.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DataObjectV69.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' Each counter list is rebuilt from scratch in source order; each source
                        ' list must be non-Nothing, since its Count is read directly.
                        .TotalCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The two versions use separate enum types, so the flag is translated through
                ' GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '=============
        ' CTrackSetting系列
        '=============
        Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so when it is created here the caller's variable also receives the
            ' new object.
            If dest Is Nothing Then dest = New DataObjectV69.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' These nested groups are written into sub-objects that dest already holds, and
                ' none is created here, so a new CTrackSetting must supply them.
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

                    ' New function items < From here >
                    ' IsMonochrome = False >> (Don't care compatibility, just move value from V66s.
                    ' IsMonochrome = True  >> ("BlackOnly" under V66s data will convert to "All" under V69).
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' The match is an exact, case-sensitive string comparison, so any other
                        ' value, including Nothing, is copied unchanged.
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
                    ' Scan and fax send limits are copied as they are, whatever the IsMonochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    ' New function items < To here >
                End With
            End With

            Return dest
        End Function

        '=============
        ' CTypeCounter系列
        '=============
        Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            ' Every caller in this class passes Nothing, so a new counter is created for each
            ' entry.
            If (dest Is Nothing) Then dest = New DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        '=============
        ' CSizeCounter系列
        '=============
        Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            ' As with type counters, every caller here passes Nothing, so each size entry gets its
            ' own new object.
            If (dest Is Nothing) Then dest = New DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
