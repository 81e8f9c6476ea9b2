Namespace V32toV50.UserAuth
    Public Class CTrack

#Region "List Checked"
        ''' <summary>
        ''' Produces one converted entry per source item, in source order. A Nothing source item
        ''' makes ConvertItem return Nothing, and that Nothing is added as it is. An empty source
        ''' list gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            Dim dest As New bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection()

            For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                dest.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Entries keep their positions in
        ''' destList and only their contents change, because ConvertItem writes into the existing
        ''' object it is handed.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim arrIndex() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim count As Integer = 0
            With destList
                ' The move runs only when intStartIndex is below Count. With Count 5 and
                ' intStartIndex 4 only the last entry is considered.
                If intStartIndex < .Count Then
                    ' First pass: record the position of every entry in range whose flag is
                    ' Modified or Appended. These positions are the only places source data may be
                    ' written.
                    For i = intStartIndex To .Count - 1
                        'コントロール削除時にDestが初期化されているため
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Sourceから移行した項目はタグが付与されています
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Sourceから移行した項目はタグが付与されています
                            Case Else
                                '必要なデータでなければ次
                                Continue For
                        End Select
                        ' The array grows by one element per qualifying entry, so it always holds
                        ' exactly indexCount positions. Example: six entries, intStartIndex 2,
                        ' flags at positions 2 to 5 of Modified, other, Appended and Modified give
                        ' arrIndex {2, 4, 5}.
                        ReDim Preserve arrIndex(indexCount)
                        'Destの位置を保持する
                        arrIndex(indexCount) = i
                        indexCount += 1
                    Next
                    If indexCount > 0 Then
                        ' Source items flagged None, Add or Modify are paired with the collected
                        ' slots in order. The first such item goes to arrIndex(0), the next to
                        ' arrIndex(1), and so on. Once every slot is filled, the rest are left
                        ' out.
                        For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                                    'Sourceが存在のため
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                                    'Sourceが追加のため
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'Sourceが更新のため
                                Case Else
                                    Continue For
                            End Select
                            ' This check comes after the flag filter, so skipped source items
                            ' never use up a slot. With three slots and four qualifying source
                            ' items, count stops at 3 and the fourth item is dropped.
                            If count >= indexCount Then Exit For
                            ' ConvertItem overwrites the entry's EditFlag with the mapped source
                            ' flag. Afterwards the entry's flag follows the source, not the
                            ' Modified or Appended value that selected it.
                            ConvertItem(item, .Item(arrIndex(count)))
                            count += 1
                        Next
                    End If
                End If
            End With
            ' The result is zero when intStartIndex is at or past Count, or when no entry in range
            ' has a qualifying flag.
            Return count
        End Function


#End Region

#Region "Item Check"

        ''' <summary>
        ''' When dest is given, fields are written into that object and the same object is returned.
        ''' MoveCollection relies on this to update entries in place. When dest is Nothing, a new
        ''' object is created.
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CTrackInfo()
            End If

            With dest
                ' TrackSetting is always replaced by a fresh object. It is never merged into the
                ' setting that dest already holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left untouched. A new dest
                ' keeps its default, and an existing dest keeps its old counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim index As Integer = 0
                        ' Each of the five lists is rebuilt from scratch and filled index by
                        ' index, so its order and length match the source list. The source lists
                        ' are read without a Nothing check.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Scalar fields are copied directly. The nested limit groups are written into sub-objects
        ''' that dest already owns, so a newly constructed dest must provide them. Unlike
        ''' ConvertItem, this method does not check source for Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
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

                With .FunctionLimit
                    ' Print rights come from the two IsPrint flags. Both true gives "All",
                    ' black-and-white only gives "BlackOnly", colour only gives "All" and neither
                    ' gives "Off". So "All" results whenever ColorPrint.IsPrint is true.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"

                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        'BWがFalseのケースは発生しない想定です
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan rights have only two outcomes: "All" when colour sending is
                    ' allowed, otherwise "BlackOnly". They are never "Off".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Both custom patterns are disabled no matter what the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller that passes a variable receives the created instance in
        ''' it. ConvertItem passes Nothing and uses only the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If


            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same create-if-Nothing pattern as ConvertTypeCounter, copying the size code
        ''' and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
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
