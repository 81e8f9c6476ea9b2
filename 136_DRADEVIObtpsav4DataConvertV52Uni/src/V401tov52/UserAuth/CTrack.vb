' Converts user-authentication track records, including their settings and usage counters, from
' the V401 object model into the V52 object model. CreateCollection builds a new V52 list from a
' whole V401 list. MoveCollection instead overwrites chosen items of an existing V52 list in
' place. Both go through ConvertItem, which hands the nested parts to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter. Every method is Shared and keeps no state between
' calls.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V401tov52.Common
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401tov52.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts each source item in enumeration order into a newly created V52 object, so the
    ''' result has one entry per source entry and shares no objects with any existing V52 list.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As V401.Device.UserAuth.CTrackInfoCollection) As V52.Device.UserAuth.CTrackInfoCollection
        Dim destList As New V52.Device.UserAuth.CTrackInfoCollection
        Dim source As V401.Device.UserAuth.CTrackInfo
        For Each source In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new item; a source
            ' entry that is Nothing comes back as Nothing and is handed to Add as such.
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. Example: destList has 5 items,
    ''' intStartIndex is 2, and items 3 and 4 are flagged Modified, so the collected positions are
    ''' {3, 4}. If sourceList then holds three Modified or Registered items, the first two are
    ''' written into items 3 and 4, the third hits the Exit For, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As V401.Device.UserAuth.CTrackInfoCollection, ByRef destList As V52.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        Dim i As Integer
        ' Grows by one slot per matching item through ReDim Preserve, and stays Nothing when no
        ' item matches.
        Dim arrIndex() As Integer = Nothing
        Dim intChangeCount As Integer = 0
        Dim intCopyTargetIndex As Integer = 0
        Dim intRet As Integer
        Dim source As V401.Device.UserAuth.CTrackInfo

        ' Nothing is changed and 0 is returned unless intStartIndex is at or below the last index
        ' of destList. With 5 items, only a start index of 0 to 4 does any work.
        With destList
            ' change List for destList
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1

                    ' Destination positions are collected in ascending index order, and only items
                    ' flagged Modified are taken.
                    Select Case .Item(i).EditFlag
                        Case V52.Device.Common.CEnumDefine.EEditFlag.Modified, V52.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrIndex(intChangeCount)
                            arrIndex(intChangeCount) = i
                            intChangeCount += 1
                    End Select
                Next

                ' check change count
                If intChangeCount > 0 Then
                    ' move item from source to dest (change list)
                    For Each source In sourceList
                        ' Source items with any other flag are skipped and use up no destination
                        ' position, so the pairing is by order among matching items only.
                        Select Case source.EditFlag
                            ' Stay counts here as well, so each source item flagged Move, Stay or
                            ' Update takes the next collected destination position, until those
                            ' positions are used.
                            Case V401.Device.Common.CEnumDefine.EEditFlag.Modified, V401.Device.Common.CEnumDefine.EEditFlag.Registered, V401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' change item
                                If intCopyTargetIndex >= intChangeCount Then Exit For
                                ' The existing destination item is passed in and filled in place,
                                ' so the returned reference is not needed; the list itself is
                                ' never reassigned.
                                ConvertItem(source, .Item(arrIndex(intCopyTargetIndex)))
                                intCopyTargetIndex += 1
                        End Select
                    Next
                End If

            End If
        End With

        ' This count never exceeds the number of collected positions, and it is 0 when either side
        ' has no matching items.
        intRet = intCopyTargetIndex
        Return intRet
    End Function


    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest is
    ''' Nothing, and returns that same object.
    ''' </summary>
    Public Shared Function ConvertItem(source As V401.Device.UserAuth.CTrackInfo, dest As V52.Device.UserAuth.CTrackInfo) As V52.Device.UserAuth.CTrackInfo

        Dim i As Integer

        If source Is Nothing Then
            Return Nothing
        Else
            If dest Is Nothing Then
                dest = New V52.Device.UserAuth.CTrackInfo
            End If
        End If

        ' TrackSetting always receives a freshly created object, replacing whatever setting dest
        ' held before.
        With dest
            ' set track param
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps the TrackCounter it already had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New V52.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ' set total counter list
                    i = 0
                    ' Each counter list is rebuilt from an empty collection in the source's index
                    ' order, so any old entries are replaced rather than merged.
                    .TotalCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    ' set copy counter list
                    .CopyCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    ' set print counter list
                    .PrintCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    ' set scanfax counter list
                    .ScanFaxCounterList = New V52.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' set total size counter list
                    .TotalSizeCounterList = New V52.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' The edit flag is translated through the shared helper rather than copied, since the
            ' two models use separate enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' add v50
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the V401 setting field by field into dest, creating dest when it is Nothing. Through
    ''' ByRef, a caller variable that held Nothing receives the new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(source As V401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V52.Device.UserAuth.Parameter.CTrackSetting) As V52.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CTrackSetting

        ' set track setting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' set total print
            With .TotalPrint
                ' Values are written into the sub-object dest already holds; no new TotalPrint
                ' object is created here.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' set bw print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' set color print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' set color send
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' set box number limit
            With .BoxNumberLimit
                ' Both the flag pair and the value pair of the box limit are copied unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With


            ' add v34
            With .FunctionLimit
                ' setting value by color print and color/bw send
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    ' Whenever color printing is allowed, the result is "All", whatever the
                    ' black-and-white flag says. For example, ColorPrint.IsPrint True with
                    ' BwPrint.IsPrint False still gives "All", while both False gives "Off" for
                    ' copy, scan and print.
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnableScan2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnableScan2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' The send limits are never set to "Off"; a source that forbids color sending
                ' still allows "BlackOnly".
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnablePrintSend2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                End If
            End With

            ' add v50
            With .CopyCustomPattern
                ' The custom patterns are disabled regardless of any source value.
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count; ByRef lets a caller variable that held Nothing receive
    ''' the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V52.Device.UserAuth.Parameter.CTypeCounter) As V52.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way as ConvertTypeCounter, allocating dest when
    ''' it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As V401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V52.Device.UserAuth.Parameter.CSizeCounter) As V52.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New V52.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
