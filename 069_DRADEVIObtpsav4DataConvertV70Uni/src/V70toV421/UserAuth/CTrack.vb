' Converts user-authentication track records from the V70 data objects into their V421
' counterparts. CreateCollection builds a new V421 collection, while MoveCollection writes
' converted records into existing V421 entries that are flagged as appended or modified. Both go
' through ConvertItem, which builds the track setting with ConvertTrackSetting and rebuilds every
' counter list element by element with ConvertTypeCounter and ConvertSizeCounter. Each helper
' creates a new destination object when given Nothing and returns the object it filled.
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV421.Common

Namespace V70toV421.UserAuth
    '履歴　－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '新規作成　2012.06.21
    '変更　2012.12.12
    '　　　　　変数型変換ロジック修正
    Public Class CTrack
        ''' <summary>
        ''' Converts every source entry into a newly created V421 item, keeping the source order, so
        ''' an empty source gives an empty collection. A Nothing entry in the source becomes a
        ''' Nothing entry in the result, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
            Dim returnCollection As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
            For Each dto As DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                returnCollection.Add(ConvertItem(dto, Nothing))
            Next
            Return returnCollection

        End Function

        ' 一括変換
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Pairs source entries with destination slots in order: the n-th qualifying source
            ' entry (Appended, Modified or Registered) overwrites the n-th destination entry at or
            ' after intStartIndex whose flag is Appended or Modified. The return value is the
            ' number of entries written, which is at most the number of marked slots. Example:
            ' destination flags Registered, Appended, Modified with start 0 give slots 1 and 2.
            ' Source flags Registered, Modified, Appended then fill slot 1 from source 0 and slot
            ' 2 from source 1, the result is 2, and source 2 is not used.
            Dim intEditTrackArray() As Integer = Nothing
            Dim j As Integer = 0
            Dim intLoopCount As Integer = 0

            ' 追加、変更、削除されたIndexを配列に設定
            With destList
                ' Runs only when intStartIndex is within the list, so a start past the last
                ' entry converts nothing.
                If intStartIndex <= (.Count - 1) Then
                    For intLoop As Integer = intStartIndex To .Count - 1

                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one per marked slot, so it holds
                                ' exactly j indexes in ascending order.
                                ReDim Preserve intEditTrackArray(j)
                                intEditTrackArray(j) = intLoop
                                j += 1
                        End Select
                    Next

                    'TRACK情報一括変換（ADD/DELETE/UPDATE)
                    If j > 0 Then
                        ' When no slot is marked, the source is never read and the result stays 0.
                        For Each dtoV70 As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                            Select Case dtoV70.EditFlag
                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Source entries with any other flag are skipped and use no
                                    ' slot; entries beyond the marked slots are not written.
                                    If intLoopCount >= j Then Exit For
                                    ' ConvertItem writes into the existing destination object
                                    ' rather than replacing it, so the entry keeps its place in
                                    ' destList, although its TrackSetting is still swapped for a
                                    ' new object.
                                    ConvertItem(dtoV70, .Item(intEditTrackArray(intLoopCount)))
                                    intLoopCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intLoopCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns it. When an existing dest is reused and the source has no
        ''' TrackCounter, the dest keeps whatever TrackCounter it already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
            'Track情報
            With dest
                ' A new setting object is built on every call, so any setting already on a reused
                ' dest is discarded.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If source.TrackCounter IsNot Nothing Then
                    'TrackCounter情報
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intLoop As Integer = 0

                        'TotalPrintコレクション制ブロック
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is recreated and filled with one converted element per
                        ' source element, in the same order; the source lists must not be Nothing.
                        For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        'CopyPrintコレクション制ブロック
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        'PrintPrintコレクション制ブロック
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        'ScanFaxPrintコレクション制ブロック
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        ' Size counters follow the same pattern through ConvertSizeCounter.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through the common helper because the V70 and V421 enums are
                ' separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this method does not check source, so source and its TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit parts must all be
        ''' present. Because dest is ByRef, a newly created setting is also handed back through the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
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

                ' The print and send permissions copied above are overwritten here with values
                ' derived from the function-limit strings, so these strings decide the final
                ' IsPrint and IsSend.
                With source.FunctionLimit
                    ' Any "All" among the three print-related settings wins over "BlackOnly":
                    ' EnableCopy2 "BlackOnly" with EnablePrint2 "All" allows both colour and
                    ' black-and-white printing. "BlackOnly" with no "All" allows black-and-white
                    ' alone, and any other values disallow both. Equals is called on the literal,
                    ' so a Nothing setting compares false instead of throwing.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is allowed only when fax send or scan is exactly "All"; the
                    ' print settings do not affect it.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; through
        ''' ByRef, the caller's variable then refers to the same object that is returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
