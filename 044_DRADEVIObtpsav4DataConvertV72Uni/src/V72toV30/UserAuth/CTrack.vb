Imports CDataV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataV72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports CDefV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports CDefV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Namespace V72toV30.UserAuth
    ''' <summary>
    ''' Maps track data from the V72 layout to the V30 layout, either into new objects or into
    ''' existing V30 items in place.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Create Collection for destination from source list
        ''' </summary>
        ''' <param name="sourceList">Source collection</param>
        ''' <returns>Destination collection</returns>
        ''' <remarks>Create destination collection with all elements of source collection</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CDataV72.Device.UserAuth.CTrackInfoCollection) _
        As CDataV30.Device.UserAuth.CTrackInfoCollection
            Dim destList As New CDataV30.Device.UserAuth.CTrackInfoCollection()
            ' Every source item is converted whatever its edit flag, so the result has the same
            ' count and order as the source. A Nothing source item adds a Nothing entry.
            For Each item As CDataV72.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(item, Nothing))
            Next 'End For Each item
            Return destList
        End Function

        ''' <summary>
        ''' Move Collection: Map items from source list to destination list
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <param name="destList">Destination list</param>
        ''' <param name="intStartIndex">Start Index of destination list</param>
        ''' <returns>Length of moved list</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CDataV72.Device.UserAuth.CTrackInfoCollection, _
                                     ByRef destList As CDataV30.Device.UserAuth.CTrackInfoCollection, _
                                     ByVal intStartIndex As Integer) As Integer
            Dim arr() As Integer = Nothing  'Array index of destination list
            Dim intLenth As Integer = 0     'Length of arr()
            Dim index As Integer = 0        'Index of sourceList
            ' If the start index is past the end, the destination is not touched and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                'Get all posistion and length of collection that need to be moved
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only destination slots flagged Add or Replace can receive data. Example:
                    ' start index 2 with flags Add, Delete, Replace at 2, 3 and 4 gives arr = {2,
                    ' 4}.
                    Select Case destList.Item(i).EditFlag
                        Case CDefV30.EEditFlag.Appended, CDefV30.EEditFlag.Modified
                            ' Grows arr by one slot for each match and keeps the earlier
                            ' positions.
                            ReDim Preserve arr(intLenth)
                            arr(intLenth) = i
                            intLenth = intLenth + 1
                    End Select 'End case destList.Item(i).EditFlag
                Next 'End For i As Integer = intStartIndex To destList.Count - 1

                'Get item result need to be changed
                If intLenth > 0 Then
                    For Each item As CDataV72.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Source items flagged Add, NoEdit or Replace fill those slots in
                            ' order. The first such item goes to arr(0), the next to arr(1), and
                            ' so on. Items with other flags are skipped and use no slot.
                            Case CDefV72.EEditFlag.Appended, CDefV72.EEditFlag.Registered, CDefV72.EEditFlag.Modified
                                If index >= intLenth Then
                                    Exit For
                                End If
                                'Call ConvertItem() Method
                                ConvertItem(item, destList.Item(arr(index)))
                                'Increase index by 1 unit
                                index = index + 1
                        End Select 'End Select Case item.EditFlag
                    Next 'End For
                End If 'End If intLenth > 0
            End If 'End If intStartIndex <= destList.Count - 1

            'Return Length of move list
            Return index
        End Function

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">value need to be convert</param>
        ''' <param name="dest">convert item is destination</param>
        ''' <returns>convert item</returns>
        ''' <remarks>return Nothing if source is Nothing</remarks>
        Public Shared Function ConvertItem(ByVal source As CDataV72.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As CDataV30.Device.UserAuth.CTrackInfo) _
        As CDataV30.Device.UserAuth.CTrackInfo
            'Check null value
            If source Is Nothing Then
                ' Nothing in gives Nothing out, even when a dest was passed in.
                Return Nothing
            End If 'End If source Is Nothing

            'check item is null
            If dest Is Nothing Then
                ' With a dest given, its fields are overwritten in place. Fields not set below
                ' keep their earlier values.
                dest = New CDataV30.Device.UserAuth.CTrackInfo()
            End If 'End If dest Is Nothing

            With dest
                ' Nothing is passed, so TrackSetting is always a new object. The setting already
                ' on dest is not reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' Without a source counter, dest keeps whatever TrackCounter it already had
                ' (Nothing for a new item).
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CDataV30.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        'Convert total counter list
                        .TotalCounterList = New CDataV30.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next 'End For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        'Convert copy counter list
                        .CopyCounterList = New CDataV30.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next 'End For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        'Convert print count
                        .PrintCounterList = New CDataV30.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next 'End For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        'Convert scan/fax list
                        .ScanFaxCounterList = New CDataV30.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next 'End For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        'Convert total size counter
                        .TotalSizeCounterList = New CDataV30.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next 'End For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                    End With 'End With .TrackCounter
                End If 'End If source.TrackCounter IsNot Nothing

                ' The edit flag is mapped to the V30 enum and not copied as a raw value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTrackSetting
        ''' </summary>
        ''' <param name="source">sorce need to be convert</param>
        ''' <param name="dest">convert item is dest</param>
        ''' <returns>convert item</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As CDataV72.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As CDataV30.Device.UserAuth.Parameter.CTrackSetting) _
        As CDataV30.Device.UserAuth.Parameter.CTrackSetting
            'check item null
            If dest Is Nothing Then
                dest = New CDataV30.Device.UserAuth.Parameter.CTrackSetting()
            End If 'End If dest Is Nothing

            With dest
                ' Overwrites every field on dest. Passing Nothing gives a new setting, and with
                ' ByRef the caller's variable then points to it.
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
                    ' This copy is replaced below by the value derived from FunctionLimit.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Also replaced below by the FunctionLimit result.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'Input from source FunctionLimit (V72)
                Dim FunctionLimit As CDataV72.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
                ' "All" in any of copy, print-send or print wins over "BlackOnly" in another.
                ' Example: EnableCopy2 = "BlackOnly" and EnablePrint2 = "All" allows both colour
                ' and black-and-white printing. String.Equals is case-sensitive and returns False
                ' for Nothing, so unset or differently cased values fall through to the last
                ' branch.
                If "All".Equals(FunctionLimit.EnableCopy2) OrElse "All".Equals(FunctionLimit.EnablePrintSend2) OrElse "All".Equals(FunctionLimit.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(FunctionLimit.EnableCopy2) OrElse "BlackOnly".Equals(FunctionLimit.EnablePrintSend2) OrElse "BlackOnly".Equals(FunctionLimit.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' Any value other than "All" or "BlackOnly", including Nothing, turns off both
                    ' print kinds.
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending needs "All" for fax send or scan. "BlackOnly" here gives False.
                If "All".Equals(FunctionLimit.EnableFaxSend2) OrElse "All".Equals(FunctionLimit.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If


            End With

            'return convert item
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTypeCounter
        ''' </summary>
        ''' <param name="source">item need to be convert</param>
        ''' <param name="dest">convert collection is item</param>
        ''' <returns>convert item</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As CDataV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CDataV30.Device.UserAuth.Parameter.CTypeCounter) _
        As CDataV30.Device.UserAuth.Parameter.CTypeCounter
            'check null value
            If dest Is Nothing Then
                ' The V30 counter keeps only type and count. Nothing for dest gives a new counter
                ' that the caller's variable then holds.
                dest = New CDataV30.Device.UserAuth.Parameter.CTypeCounter()
            End If 'End If dest Is Nothing

            'copy value
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            'Return convert item
            Return dest
        End Function

        ''' <summary>
        ''' Convert class CSizeCounter
        ''' </summary>
        ''' <param name="source">item need to be convert</param>
        ''' <param name="dest">convert collection is item</param>
        ''' <returns>convert item</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As CDataV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CDataV30.Device.UserAuth.Parameter.CSizeCounter) _
        As CDataV30.Device.UserAuth.Parameter.CSizeCounter
            'check null value
            If dest Is Nothing Then
                ' Same pattern as ConvertTypeCounter, using size code and count.
                dest = New CDataV30.Device.UserAuth.Parameter.CSizeCounter()
            End If 'End If dest Is Nothing

            'copy value
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            'Return convert item
            Return dest
        End Function
    End Class
End Namespace
