' Converts user-authentication track (account) data from the V42 data objects into their V52
' counterparts. CreateCollection builds a new V52 collection, while MoveCollection writes into
' items already held in a V52 collection. Both hand each item to ConvertItem, which passes the
' track settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The class keeps no state of its own, so the methods can be called in any
' order.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V42tov52.Common

Namespace V42tov52.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Walks the source in its own order and appends one converted item per entry, so an empty
        ''' source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DataObjectV52.Device.UserAuth.CTrackInfoCollection
            Dim destList As New DataObjectV52.Device.UserAuth.CTrackInfoCollection
            Dim item As DataObjectV42.Device.UserAuth.CTrackInfo

            '連番処理（表示位置取得用）はここでは行わない（外で行うこと）
            For Each item In sourceList
                ' Passing Nothing makes ConvertItem create a new V52 item each time; a Nothing
                ' entry in the source is added to the result as Nothing.
                destList.Add(CTrack.ConvertItem(item, Nothing))
            Next
            Return (destList)
        End Function

        ''' <summary>
        ''' Overwrites, in place, the destination items from intStartIndex onward whose EditFlag is
        ''' Appended or Modified, filling them in order with matching source entries, and returns
        ''' how many were overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i, j As Integer

            ' Holds destination indices in ascending order and grows one slot at a time through
            ' ReDim Preserve, so it stays Nothing when nothing qualifies.
            Dim intIndexTable() As Integer = Nothing
            j = 0
            Dim intIndex As Integer = 0
            Dim item As DataObjectV42.Device.UserAuth.CTrackInfo

            With destList
                'EditFlag=NEW, UPDATE のものだけ、ローカルインデックスキー順のテーブルを作る
                If (intStartIndex <= .Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Example: destination flags [Appended, other, Modified, Appended]
                                ' with intStartIndex 1 give the table {2, 3} and j = 2.
                                ReDim Preserve intIndexTable(j)
                                intIndexTable(j) = i
                                j += 1
                        End Select
                    Next
                    If (j > 0) Then
                        ' Entries are paired by position. The n-th source entry marked NEW, UPDATE
                        ' or StayWithoutChange goes into the n-th slot of the table, until the
                        ' table's slots are used.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every table slot is used, so extra matching
                                    ' source entries are ignored; in the example above only the
                                    ' first two are converted.
                                    If intIndex >= j Then Exit For
                                    ' The existing destination item is reused, so its fields are
                                    ' overwritten and the return value of ConvertItem is not
                                    ' needed.
                                    CTrack.ConvertItem(item, .Item(intIndexTable(intIndex)))
                                    intIndex += 1
                            End Select
                        Next

                    End If
                End If
            End With
            ' Equals the number of destination items overwritten, which is at most j and can be
            ' fewer when the source has fewer matching entries.
            Return (intIndex)
        End Function

        ''' <summary>
        ''' Copies one V42 track into dest, creating a new V52 item when dest is Nothing, and
        ''' returns the item written to; a Nothing source returns Nothing before anything is
        ''' created.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV52.Device.UserAuth.CTrackInfo) As DataObjectV52.Device.UserAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed rather than dest.TrackSetting, so the settings object is
                ' always replaced by a new one, even when an existing dest is being reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is left as it was, which keeps
                ' an existing item's old counter during MoveCollection.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each list is rebuilt from scratch, so entries already in a reused dest
                        ' are discarded; each source list must be non-Nothing, or reading Count
                        ' fails.
                        .TotalCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '旧hDeviceのEditFlag
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag goes through CCommon.GetEditFlag instead of a direct copy, because
                ' the V42 and V52 flag enums are separate types.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the scalar settings one to one and derives the V52 function limits from the V42
        ''' print and send flags; source and each of its nested setting objects must be non-Nothing,
        ''' because they are read without checks.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller's Nothing variable is set to the new object.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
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

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' Copy, scan and print share one value taken from the two print flags: both
                ' allowed gives "All", black and white only gives "BlackOnly", and neither gives
                ' "Off". For example, ColorPrint.IsPrint = True with BwPrint.IsPrint = False also
                ' gives "All". Fax and print-data send give "All" when ColorSend.IsSend is set and
                ' "BlackOnly" otherwise, so sending is never set to "Off".
                With .FunctionLimit
                    'COPY
                    'PRINT
                    'FAX
                    'FAX送信
                    '印刷データ送信
                    'スキャン（到達先）
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        '両方許可
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'モノクロのみ許可
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        'カラーのみの設定は本来ないはずのものなので、万が一あった場合両方許可にしておく
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        '両方禁止
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    '送信に関してもほぼ一緒
                    If source.ColorSend.IsSend Then
                        '両方許可
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        'モノクロのみ許可
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With

                ' The custom patterns are always switched off, whatever the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing; a Nothing source
        ''' fails on the first read.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return (dest)
        End Function
    End Class
End Namespace
