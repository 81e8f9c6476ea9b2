' Converts user-authentication track data from the V422 data objects into their V60 counterparts.
' CreateCollection builds a new V60 collection from scratch. MoveCollection instead overwrites
' destination entries already flagged Appended or Modified, taken in order from intStartIndex
' onward. Both route every item through ConvertItem, which builds a new setting through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is handed down unchanged and only decides how the FunctionLimit
' strings are derived.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V422toV60.Common
Namespace V422toV60.UserAuth
    Public Class CTrack
        'UserAuth.CTrackInfoCollection -> UserAuth.CTrackInfoCollection
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.CTrackInfoCollection
            ' Items are added in source order, so an empty sourceList yields an empty collection.
            ' A Nothing entry in sourceList adds a Nothing element, because ConvertItem returns
            ' Nothing for it.
            Dim ToList As New DataObjectV60.Device.UserAuth.CTrackInfoCollection
            Dim item As DataObjectV422.Device.UserAuth.CTrackInfo
            For Each item In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V60 object for every
                ' item.
                ToList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next
            Return ToList
        End Function

        'UserAuth.CTrackInfoCollection -> UserAuth.CTrackInfoCollection
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' work collects the destination indices that may be overwritten and grows one slot at
            ' a time with ReDim Preserve. c is its length, and counter is how many slots were
            ' actually filled.
            Dim work() As Integer = Nothing
            Dim c As Integer = 0
            Dim counter As Integer = 0
            Dim item As DataObjectV422.Device.UserAuth.CTrackInfo

            With destList
                ' Returns 0 without touching destList unless at least one entry lies at or after
                ' intStartIndex.
                If intStartIndex >= .Count Then
                    Return 0
                End If

                '移動先の位置を取得する
                For i = intStartIndex To .Count - 1
                    ' Only Appended and Modified destination entries become targets, and all
                    ' others keep their content. For example, flags Registered, Appended, Modified
                    ' at indices 2, 3, 4 with intStartIndex 2 give work = {3, 4} and c = 2.
                    Select Case .Item(i).EditFlag
                        '*Add
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve work(c)
                            work(c) = i
                            c += 1
                            '*Edit
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve work(c)
                            work(c) = i
                            c += 1
                    End Select
                Next

                '移動先が存在する場合のみコレクション変更
                If c > 0 Then
                    ' Source entries whose flag is not Appended, Modified or Registered are
                    ' skipped without using up a slot. With work = {3, 4} and three qualifying
                    ' source entries, the first two land in slots 3 and 4 and the third is
                    ' dropped.
                    For Each item In sourceList
                        '件数分繰り返す
                        Select Case item.EditFlag
                            '*Add
                            '*Edit
                            '無し
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Each source entry flagged Add, Edit or None is written into the
                                ' next collected slot in order; those left over once the slots run out
                                ' are not moved. ConvertItem fills the existing object in place, which
                                ' is why its return value is not kept.
                                If counter >= c Then Exit For
                                ' The target's TrackSetting is always replaced by a new object.
                                ' Its TrackCounter is replaced only when the source has one, so
                                ' otherwise the slot's previous counters survive.
                                ConvertItem(item, .Item(work(counter)), IsMonochrome)
                                counter += 1
                        End Select
                    Next
                End If
            End With

            ' Reports how many destination entries were overwritten, from 0 up to the number of
            ' collected slots.
            Return counter
        End Function

        'UserAuth.CTrackInfo -> UserAuth.CTrackInfo
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV60.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' A Nothing source leaves any supplied dest untouched and returns Nothing rather than
            ' a half-filled object.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CTrackInfo
            With dest
                ' Nothing is passed, so a new CTrackSetting is always created and any setting dest
                ' held is discarded. source.TrackSetting must be non-null, because
                ' ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' Without source counters, dest.TrackCounter is not assigned and keeps whatever
                ' value it already had.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV60.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each counter list is rebuilt as a new collection and filled element by
                        ' element in source order. The source lists must exist, because their
                        ' Count is read unguarded, but they may be empty.
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, whereas the four lists
                        ' above hold type counters.
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag goes through CCommon.GetEditFlag instead of being assigned,
                ' because the V422 and V60 flag enums are distinct types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        'UserAuth.Parameter.CTrackSetting -> UserAuth.Parameter.CTrackSetting
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            ' Always called with Nothing from ConvertItem, so in practice a new setting is built
            ' each time.
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' These nested With blocks write into sub-objects the V60 setting already holds.
                ' Both those sub-objects and the matching source members must therefore be
                ' non-null.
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
                    ' On a colour device, copy, scan and print share one value derived from the
                    ' two print permissions. Either colour or black-and-white allowed gives "All"
                    ' when colour is allowed, only black-and-white gives "BlackOnly", and neither
                    ' gives "Off". For example, ColorPrint.IsPrint False with BwPrint.IsPrint True
                    ' yields "BlackOnly" for all three.
                    If IsMonochrome = False Then
                        If source.ColorPrint.IsPrint = True AndAlso _
                            source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso _
                            source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso _
                            source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        ' Fax send and print send depend only on ColorSend.IsSend, giving "All"
                        ' when it is True and "BlackOnly" otherwise. They are never "Off".
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are always "All"
                        ' whatever the print permissions are. Scan instead moves into the group
                        ' that follows ColorSend.IsSend.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"

                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                With .CopyCustomPattern
                    .IsEnable = False   'Unity GUIのCTrackSettingにはコピーカスタムパターンは存在しない
                End With

                With .ScanCustomPattern
                    .IsEnable = False   'Unity GUIのCTrackSettingにはスキャンカスタムパターンは存在しない
                End With
            End With
            Return dest
        End Function  'ConvertTrackSetting

        'UserAuth.CTypeCounter -> UserAuth.CTypeCounter
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            With dest
                ' This is a plain two-field copy, and source must not be Nothing because its
                ' members are read unguarded.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function  'ConvertTypeCounter

        'UserAuth.CSizeCounter -> UserAuth.CSizeCounter
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            With dest
                ' The size code and count are copied as they are with no mapping, and a Nothing
                ' source is not handled.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function  'ConvertSizeCounter
    End Class
End Namespace
