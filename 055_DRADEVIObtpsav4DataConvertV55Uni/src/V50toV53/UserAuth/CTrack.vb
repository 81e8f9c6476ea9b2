' Converts user-authorization track records from the V50 data objects into their V53 counterparts.
' CreateCollection builds a fresh V53 collection. MoveCollection instead writes converted V50
' entries over existing V53 entries that are flagged as appended or modified. Both convert records
' through ConvertItem, which rebuilds the track setting with ConvertTrackSetting and the counters
' with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down this chain
' and affects only how the copy, print and print-send limits are carried over.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V50toV53.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions and no state, so calls need no instance and no set-up
    ''' order.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' Returns a new V53 collection with one converted entry per source entry, in the same
        ''' order. Each entry is a new object because Nothing is passed as the destination. A source
        ''' entry that is Nothing makes ConvertItem return Nothing, and that value is what gets
        ''' added. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim returnValue As New DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim data As DataObjectV50.Device.UserAuth.CTrackInfo


            For Each data In sourceList
                returnValue.Add(CTrack.ConvertItem(data, Nothing, IsMonochrome))
            Next

            Return returnValue

        End Function

        ''' <summary>
        ''' Reuses existing V53 entries instead of adding new ones, so the destination list keeps
        ''' its length and only the contents of its items change. Example: the destination has 5
        ''' entries, the start index is 2, and entries 2 and 4 are Appended or Modified. With three
        ''' qualifying source entries, the first goes to entry 2, the second to entry 4, the third
        ''' is dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer,
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' Destination indices to overwrite, in ascending order. It stays Nothing until the
            ' first match, which is why the copy step is guarded by the count rather than by the
            ' array.
            Dim intEditIndex() As Integer = Nothing
            Dim intEditIndexCount As Integer = 0
            ' Counts the source entries written so far. It doubles as the position in intEditIndex
            ' and as the return value.
            Dim intDestIndex As Integer = 0
            Dim data As DataObjectV50.Device.UserAuth.CTrackInfo
            With destList
                ' Nothing is collected or overwritten when the start index is past the last
                ' item. In that case the function returns 0 and the destination list is left
                ' unchanged.
                If intStartIndex <= .Count - 1 Then
                    ' Only entries from the start index onward are considered; entries before it
                    ' are never overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            '// 変更と新規
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the index array by one slot per match while keeping the
                                ' indices already stored.
                                ReDim Preserve intEditIndex(intEditIndexCount)
                                intEditIndex(intEditIndexCount) = i
                                intEditIndexCount += 1
                        End Select
                    Next i
                    '// DataObjectV50 から DataObjectV53 へのコピー
                    If intEditIndexCount > 0 Then
                        For Each data In sourceList
                            ' The source side also accepts NotRegistered, which the destination
                            ' scan does not, so a source entry in that state can still take a
                            ' destination slot.
                            Select Case data.EditFlag
                                '// 変更と新規のみを処理
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The pairing is positional: the nth qualifying source entry
                                    ' overwrites the nth collected Add or Modify destination
                                    ' entry. Blank, Add or Modify entries beyond those collected above
                                    ' are left out.
                                    If intDestIndex >= intEditIndexCount Then Exit For
                                    ' The returned object is ignored because the existing
                                    ' destination entry is passed in and updated in place; the
                                    ' list slot itself is not replaced.
                                    ConvertItem(data, .Item(intEditIndex(intDestIndex)), IsMonochrome)
                                    intDestIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Zero when the start index is past the end, when no destination entry qualified, or
            ' when no source entry qualified.
            Return intDestIndex
        End Function

        ''' <summary>
        ''' When a destination is given, that same object is filled and returned; when it is
        ''' Nothing, a new one is created. A Nothing source returns Nothing and leaves any given
        ''' destination untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
            Dim i As Integer
            '// 非 Null の場合のみ
            If Not source Is Nothing Then

                '// Null の場合は(送信元が新規)作成
                If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo

                With dest
                    ' The track setting is always replaced by a newly built object, since Nothing
                    ' is passed as its destination, so a reused destination loses its previous
                    ' setting object.
                    .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                    ' When the source has no counter, the destination's counter is not touched, so
                    ' an entry reused by MoveCollection keeps its old counters.
                    If Not source.TrackCounter Is Nothing Then
                        .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType
                            i = 0
                            '// TotalCounterList
                            .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                            Next i
                            '// CopyCounterList
                            .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                            Next i
                            '// PrintCounterList
                            .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                            Next i
                            '// ScanFaxCounterList
                            .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                            Next i
                            '// TotalSizeCounterList
                            .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                            Next i
                        End With

                    End If
                    ' The edit flag is mapped by the shared helper instead of being assigned
                    ' directly, because the V50 and V53 enums are separate types.
                    .EditFlag = v4.DataConvertV55.UnityToUnity.V50toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With

                Return dest
            End If

            Return Nothing
        End Function
        ''' <summary>
        ''' Callers in this class pass Nothing for dest, so a new setting object is produced on
        ''' those calls. Because dest is ByRef, a caller's variable would receive the created
        ''' object. The source and each of its nested groups are read without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            '// Null の場合は(送信元が新規)作成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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
                    .IsLimitOn = source.BwPrint.IsLimitOn            '//新規追加
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn         '//新規追加
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                '// 追加設定
                With .BoxNumberLimit
                    ' Both pairs of limit fields are copied as given; neither is derived from the
                    ' other.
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
                    '// Add2
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    '// 3色以上の場合
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        '// すべて「BlackOnly」 → 「All」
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
                    ' Scan and fax-send limits are copied unchanged in both the monochrome and the
                    ' colour case.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                With .CopyCustomPattern
                    ' The custom patterns read nothing from the source and are always left
                    ' disabled after conversion.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        '// Track(サブクラス)
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            '// Null の場合は(送信元が新規)作成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count one-to-one. The source must not be Nothing, and
            ' because callers pass Nothing for dest, each call yields a new counter.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            '// Null の場合は(送信元が新規)作成
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of
            ' counter type; the count is copied unchanged.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
