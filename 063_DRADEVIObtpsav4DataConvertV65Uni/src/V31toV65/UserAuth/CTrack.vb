' Converts user-authentication track records from the DataObjectV31 model into the DataObjectV65
' model. CreateCollection builds a fresh V65 list, while MoveCollection writes converted items
' into chosen slots of an existing V65 list. Both go through ConvertItem, which copies one
' record's settings, its five counter lists and its edit flag. ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter handle the nested parts, and each one creates its
' destination when handed Nothing. All members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V31toV65.UserAuth
    Public Class CTrack

#Region " Conversion method from v3.x to v4 "

        ''' <summary>
        ''' Produces one V65 item per source item, in the same order. Because Nothing is passed as
        ''' the destination, every element is a new object. If a source item is Nothing, ConvertItem
        ''' returns Nothing and that value is what gets added.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As _
                DataObjectV31.Device.UserAuth.CTrackInfoCollection _
            ) _
            As DataObjectV65.Device.UserAuth.CTrackInfoCollection

            Dim result As _
                New DataObjectV65.Device.UserAuth.CTrackInfoCollection()

            For Each item As DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                result.Add(ConvertItem(item, Nothing))
            Next

            Return result
        End Function

        ''' <summary>
        ''' Overwrites existing V65 items in place and returns how many were overwritten. Only
        ''' destination items from intStartIndex onward whose flag is Registered or Modified are
        ''' used as slots. Only source items flagged Registered or Appended are copied, and they
        ''' fill those slots in order. Example: destList has 5 items, intStartIndex is 1, and
        ''' indices 1, 3 and 4 qualify. Four eligible source items then fill slots 1, 3 and 4, the
        ''' fourth finds no slot left, and the function returns 3.
        ''' </summary>
        Public Shared Function MoveCollection( _
                       ByVal sourceList As _
                           DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                       ByRef destList As _
                           DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                       ByVal intStartIndex As Integer _
                   ) _
                   As Integer

            Dim intLoopCount As Integer
            Dim intTargetCount As Integer
            Dim intLoopIndex As Integer() = Nothing
            intTargetCount = 0
            Dim intCount As Integer = 0

            With destList
                ' A start index at or past the end leaves nothing to scan, so no item is touched.
                ' This also covers an empty destList.
                If intStartIndex >= .Count Then
                    ' intStartIndex is out of range
                    Return 0
                End If

                ' Checking the target items
                For intLoopCount = intStartIndex To .Count - 1
                    ' The qualifying indices are collected first, so that the second pass can walk
                    ' sourceList and destination slots side by side.
                    If .Item(intLoopCount).EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered _
                    OrElse .Item(intLoopCount).EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The index array grows by one element for each match and stays Nothing
                        ' when nothing matches.
                        ReDim Preserve intLoopIndex(intTargetCount)
                        intLoopIndex(intTargetCount) = intLoopCount
                        intTargetCount += 1
                    Else
                        Continue For
                    End If
                Next

                ' With no qualifying slot, sourceList is never read and the result is 0.
                If intTargetCount > 0 Then
                    For Each item As _
                         DataObjectV31.Device.UserAuth.CTrackInfo In sourceList

                        Select Case item.EditFlag
                            Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' At now, BlankForEdit or BlankForNew or New flag is set,
                                '  it treats as new copy device.
                                If intCount >= intTargetCount Then Exit For
                                ' The slot object is passed as the destination, so ConvertItem
                                ' fills that existing instance and the return value is not needed.
                                ' Its edit flag is replaced with the one mapped from the source
                                ' item.
                                ConvertItem(item, .Item(intLoopIndex(intCount)))
                                intCount += 1
                            Case Else
                                ' other patterns are ignored.
                        End Select

                    Next
                End If

            End With

            Return intCount

        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it. Passing an
        ''' existing object, as MoveCollection does, updates that object.
        ''' </summary>
        Public Shared Function ConvertItem( _
                        ByVal source As _
                            DataObjectV31.Device.UserAuth.CTrackInfo, _
                        ByVal dest As _
                            DataObjectV65.Device.UserAuth.CTrackInfo _
                    ) _
                    As DataObjectV65.Device.UserAuth.CTrackInfo

            ' For internal use
            Dim iLoop As Integer

            ' Checking input data
            If source Is Nothing Then Return Nothing

            ' Create the instance of destination object if the object is not set.
            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.CTrackInfo()
            End If

            With dest

                ' Nothing is passed here, so the track setting is always a new object and any
                ' setting already on dest is replaced.
                .TrackSetting = _
                    ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left as it was. Otherwise a
                ' new counter replaces it, and all five lists are rebuilt from empty.
                If Not (source.TrackCounter Is Nothing) Then
                    ' Setting TrackCounter
                    .TrackCounter _
                        = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Setting TotalCounterList
                        iLoop = 0
                        ' The lists are rebuilt rather than merged, so a reused dest never keeps
                        ' stale entries. Each element becomes a new counter object and keeps its
                        ' source position.
                        .TotalCounterList _
                            = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For iLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList(iLoop), Nothing))
                        Next

                        ' Setting CopyCounterList
                        .CopyCounterList _
                            = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For iLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList(iLoop), Nothing))
                        Next

                        ' Setting PrintCounterList
                        .PrintCounterList _
                            = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For iLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList(iLoop), Nothing))
                        Next

                        ' Setting ScanFaxCounterList
                        .ScanFaxCounterList _
                            = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For iLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList(iLoop), Nothing))
                        Next

                        ' Setting TotalSizeCounterList
                        .TotalSizeCounterList _
                             = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()

                        For iLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter( _
                                    source.TrackCounter.TotalSizeCounterList(iLoop), Nothing))
                        Next

                    End With
                End If

                ' The flag is mapped by the shared helper and is not copied as a raw value,
                ' because the V31 and V65 flags are different enum types.
                .EditFlag = _
                    Common.CCommon.GetEditFlag(source.EditFlag)


                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the identity, password, limit and box settings field by field into sub-objects
        ''' that dest already holds. It then derives the V65 function limits, which have no direct
        ''' V31 counterpart.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                        ByVal source As _
                            DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                        ByRef dest As _
                            DataObjectV65.Device.UserAuth.Parameter.CTrackSetting _
                    ) _
                    As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword

                .TrackPassword = source.TrackPassword

                ' These With blocks write into the sub-objects that dest exposes. A new dest
                ' therefore depends on its constructor to create them.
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


                    ' Colour printing permission takes priority. When ColorPrint.IsPrint is True
                    ' the result is "All", whatever BwPrint says. Black-and-white alone gives
                    ' "BlackOnly", and neither gives "Off". Copy, print-send and print always
                    ' receive the same value.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then '"All" Boolean #CConverter, #dbconverter
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then '"BlackOnly" Boolean #CConverter, #dbconverter
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then '"All" Boolean #CConverter, #dbconverter
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Sending is never set to "Off" here. A False IsSend only narrows fax and scan
                    ' to "BlackOnly".
                    If source.ColorSend.IsSend = True Then '"All" Boolean #CConverter, #dbconverter
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                ' Custom patterns are always disabled after conversion, because no V31 value is
                ' read for them.
                With .CopyCustomPattern
                    .IsEnable = False ' Boolean #CConverter, #dbconverter
                End With


                With .ScanCustomPattern
                    .IsEnable = False 'Boolean #CConverter, #dbconverter
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. Because dest is ByRef, a caller's variable that holds
        ''' Nothing is also set to the new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                        ByVal source As _
                            DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As _
                            DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
                    ) _
                    As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Mirrors ConvertTypeCounter for size-based counters, copying the size code and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                        ByVal source As _
                            DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As _
                            DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
                    ) _
                    As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

    'Namespace end
End Namespace
