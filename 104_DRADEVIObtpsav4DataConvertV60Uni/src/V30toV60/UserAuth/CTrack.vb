' Converts user-auth track records from the V30 data objects into their V60 counterparts.
' CreateCollection builds a fresh V60 collection. MoveCollection instead writes V30 records into
' existing V60 entries flagged as appended or modified, starting from a given index. Both go
' through ConvertItem, which hands the nested parts to ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter. ConvertItem fills a given destination in place, which is what lets
' MoveCollection ignore its return value.
Imports V30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports V30Common = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V30toV60.UserAuth
    ''' <summary>
    ''' Holds only Shared members and no fields, so each conversion depends only on its arguments
    ''' and the objects passed in.
    ''' </summary>
    Public Class CTrack

#Region "CREATE"
        '**************************************************
        '* Create
        '**************************************************
        Public Shared Function CreateCollection( _
                ByVal sourceList As V30UserAuth.CTrackInfoCollection _
                ) As CTrackInfoCollection

            ' Converts each source record into a new V60 record and keeps the source order. A
            ' Nothing entry in sourceList becomes a Nothing entry in the result, because
            ' ConvertItem returns Nothing for it. An empty source gives an empty collection.
            Dim destList As New CTrackInfoCollection
            Dim source As V30UserAuth.CTrackInfo

            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function
#End Region

#Region "MOVE"
        '**************************************************
        '* Move
        '**************************************************
        Public Shared Function MoveCollection(ByVal sourceList As V30UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Collects the indexes of destination entries from intStartIndex onward whose flag is
            ' Appended or Modified. It then pairs those slots in order with source entries flagged
            ' Registered or Modified and overwrites each slot. For example, with destination flags
            ' [Registered, Appended, Modified, Appended] and intStartIndex 1, the slots are 1, 2
            ' and 3; if only two source entries qualify, slots 1 and 2 are overwritten and 2 is
            ' returned.
            Dim x As Integer
            Dim intCount As Integer

            '●移動先のインデックスを退避する配列
            Dim arrIndex() As Integer = Nothing
            intCount = 0

            Dim intMoveCount As Integer = 0

            '移動元のデータを取得する
            Dim source As V30UserAuth.CTrackInfo

            With destList

                'IF Start < Count
                If intStartIndex < .Count Then

                    ' Destination entries before intStartIndex are never touched, even when they
                    ' are flagged. When intStartIndex is at or past the end, nothing is collected
                    ' and the function returns 0.
                    For x = intStartIndex To .Count - 1
                        Select Case .Item(x).EditFlag
                            Case CEnumDefine.EEditFlag.Appended
                                ' arrIndex grows by one element per match, so it stays Nothing
                                ' when no slot qualifies. That is why the overwrite loop below is
                                ' guarded by intCount.
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = x
                                intCount += 1
                            Case CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = x
                                intCount += 1
                        End Select
                    Next

                    'コピー先のデータを1件ずつ上書きする

                    If intCount > 0 Then
                        For Each source In sourceList
                            ' Stops once every collected slot has been filled, so extra qualifying
                            ' sources are dropped rather than appended.
                            If intMoveCount >= intCount Then
                                Exit For
                            End If
                            ' Sources with any other flag are skipped without using up a slot. The
                            ' pairing therefore follows position among qualifying entries, not the
                            ' index in sourceList.
                            Select Case source.EditFlag
                                Case V30Common.CEnumDefine.EEditFlag.Registered
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the slot keeps the same object while its contents are
                                    ' replaced, and the returned reference is not needed.
                                    Call ConvertItem(source, _
                                                     .Item(arrIndex(intMoveCount)))
                                    intMoveCount += 1
                                Case V30Common.CEnumDefine.EEditFlag.Modified
                                    Call ConvertItem(source, _
                                                     .Item(arrIndex(intMoveCount)))
                                    intMoveCount += 1
                                Case V30Common.CEnumDefine.EEditFlag.Modified
                                    Call ConvertItem(source, _
                                                     .Item(arrIndex(intMoveCount)))
                                    intMoveCount += 1
                            End Select
                        Next
                    End If

                End If

            End With

            ' The count of slots overwritten, which equals the number of qualifying sources,
            ' up to the number of collected slots.
            Return intMoveCount

        End Function

#End Region

#Region "CONVERT"
        '**************************************************
        '* Convert
        '**************************************************
        Public Shared Function ConvertItem(ByVal source As V30UserAuth.CTrackInfo, _
                                           ByVal dest As CTrackInfo) As CTrackInfo

            ' Fills dest, or a new record when dest is Nothing, from source and returns it. A
            ' Nothing source returns Nothing and leaves dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            Dim i As Integer

            With dest

                ' Passing Nothing makes ConvertTrackSetting build a new setting object on every
                ' call, so any setting dest already held is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's existing TrackCounter is kept
                ' as it was. When it has one, a new counter with freshly created lists replaces
                ' it.
                If Not (source.TrackCounter Is Nothing) Then

                    .TrackCounter = New CTrackCounter
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        'Total
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list is recreated before it is filled, so counters from a reused
                        ' dest never mix with the converted ones, and entries keep their source
                        ' order.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'Copy
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintScan
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFax
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'SizeCounter
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is mapped between the two enum sets by CCommon.GetEditFlag instead
                ' of being copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the identity, password and limit fields one to one, then derives the V60 function
        ''' limits from the V30 print and send permissions. Because dest is ByRef, a new object
        ''' created here is also handed back through the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V30Parameter.CTrackSetting, _
                                               ByRef dest As CTrackSetting) As CTrackSetting

            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' These With blocks write into sub-objects that dest already holds; none of them
                ' is created here.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Printオン、Printオフ権限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Print:color（色）
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Send:カラー/白黒：(送信)
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Send:ボックス数制限(送信)
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '新規機能制限
                With .FunctionLimit
                    ' If colour printing is allowed, copy, print-send and print become "All"
                    ' whatever the black-and-white setting is. Without colour, black-and-white
                    ' permission gives "BlackOnly", and with neither they become "Off". For
                    ' example, ColorPrint.IsPrint False and BwPrint.IsPrint True set all three to
                    ' "BlackOnly".
                    If ((source.ColorPrint.IsPrint = True) _
                            AndAlso (source.BwPrint.IsPrint = True)) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf ((source.ColorPrint.IsPrint = False) _
                            AndAlso (source.BwPrint.IsPrint = True)) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf ((source.ColorPrint.IsPrint = True) _
                            AndAlso (source.BwPrint.IsPrint = False)) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax sending and scanning are never switched off here. Without colour send
                    ' permission they fall back to "BlackOnly" rather than "Off".
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'Copyカスタムパターン
                With .CopyCustomPattern
                    ' Both custom patterns are disabled on every conversion, whatever dest held
                    ' before.
                    .IsEnable = False
                End With

                'Scanカスタムパターン
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, a variable passed in ends up referring to the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V30Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter

            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter for per-size counters, copying the size
        ''' code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V30Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter

            If dest Is Nothing Then
                dest = New CSizeCounter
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
