' Converts V63 track-management records (settings plus per-track page counters) into V40 objects,
' either as a new collection or by overwriting slots in an existing V40 collection.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem
' rebuilds the setting through ConvertTrackSetting and each counter list through
' ConvertTypeCounter and ConvertSizeCounter. MoveCollection only writes into V40 items that are
' already present, so it never changes the destination's Count. In the result, the colour print,
' mono print and colour send permissions come from the V63 function-limit mode strings, not from
' the copied flags.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V63toV40.Common

Namespace V63toV40.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Each source item becomes a new V40 item through ConvertItem with no target, so output
        ''' order and count follow the source. A Nothing item converts to Nothing and is added as
        ''' is.
        ''' </summary>
        Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection()
            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo
            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function


        ''' <summary>
        ''' Overwrites existing V40 items in place and returns how many were overwritten. Only slots
        ''' from intStartIndex onward whose EditFlag is Appended or Modified are reused, in index
        ''' order. Source items count only when flagged Appended, Registered or Modified. Example:
        ''' slots 3 and 5 qualify and the source has four eligible items; the first two go to slots
        ''' 3 and 5, the rest are dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim aryIndex As Integer()
            Dim arrayLength As Integer = 0
            Dim sourceCnt As Integer = 0


            With destList
                ' DEST TOタグの格納可能数がSOURCE FROMタグの数より大きい場合
                If intStartIndex <= .Count - 1 Then
                    ' aryIndex stays Nothing until a slot qualifies, which is why the second pass
                    ' is guarded by arrayLength > 0.
                    For i = intStartIndex To .Count - 1 Step 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified

                                'コピー
                                ReDim Preserve aryIndex(arrayLength)
                                aryIndex(arrayLength) = i
                                arrayLength = arrayLength + 1

                        End Select
                    Next


                    If arrayLength > 0 Then
                        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stopping here keeps sourceCnt within aryIndex's bounds once
                                    ' every collected slot has been used.
                                    If sourceCnt >= arrayLength Then Exit For
                                    ' The return value is not needed because ConvertItem fills the
                                    ' object the collection already holds.
                                    ConvertItem(sourceItem, destList.Item(aryIndex(sourceCnt)))
                                    sourceCnt = sourceCnt + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return sourceCnt
        End Function

        ''' <summary>
        ''' Fills dest, or a new item when dest is Nothing, and returns it; a Nothing source returns
        ''' Nothing and leaves dest alone. TrackSetting is always replaced by a newly built object.
        ''' TrackCounter is replaced only when the source has one, so an existing dest otherwise
        ''' keeps its old counter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
            End If

            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then

                    ' A new counter object is built rather than filling the old one, so no earlier
                    ' counts survive in dest.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Loops run from 0 to Count - 1, so an empty source list gives an empty
                        ' V40 list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With

                End If

                ' The source and target use different EEditFlag enum types, so the flag is mapped
                ' through CCommon.GetEditFlag rather than assigned.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ' QA-171余
        ' トラック管理設定の変換
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            ' dest is created when Nothing and, being ByRef, the caller's variable then points to
            ' it too. source and each of its sub-objects must not be Nothing. The IsPrint and
            ' IsSend values copied below are overwritten by the FunctionLimit block at the end.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            End If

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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' "All" in any of the copy, print-send or print modes enables both colour and mono
                ' print. Failing that, any "BlackOnly" enables mono only; otherwise both are off.
                ' "All" is tested first, so EnableCopy2 = "BlackOnly" with EnablePrint2 = "All"
                ' gives both True. String.Equals is case-sensitive, and a Nothing mode simply does
                ' not match.
                With source.FunctionLimit
                    'QA-171
                    If ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2)) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' カラー送信のマッピング
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        ' Colour send depends only on the fax-send or scan mode being "All";
                        ' "BlackOnly" there turns it off.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With

            Return dest 'ここで返さないとうまく行かない

        End Function

        ' QA-171余
        ' ページカウンターの変換
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            ' Copies counter type and count into dest, which is created when Nothing; source must
            ' not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ' QA-171余
        ' 用紙サイズカウンターの変換
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for paper-size counters: size code and count are copied unchanged.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
