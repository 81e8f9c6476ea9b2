Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V512stoV612.Common

Namespace V512stoV612.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Create converted object collection from object collection
    ''' </summary>
    ''' <param name="sourceList">Object collection to convert</param>
    ''' <param name="IsMonochrome">Is monochrome machine or not</param>
    ''' <returns>Converted object collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

        Dim destList As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
        For Each item As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
            ' ConvertItem returns Nothing for a Nothing source item, so such an entry is added as
            ' Nothing and the output count still equals the input count.
            destList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Move Convert item to destination list object
    ''' </summary>
    ''' <param name="sourceList">GET Source List to convert</param>
    ''' <param name="destList">SET destination list</param>
    ''' <param name="intStartIndex">Index of list to start</param>
    ''' <param name="IsMonochrome">Is monochrome machine or not</param>
    ''' <returns>Number of Convert item to list object</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim iCurrent As Integer
        Dim intAry_Edit() As Integer = Nothing

        iCurrent = 0
        Dim j As Integer = 0

        With destList
            ' Nothing is converted and 0 is returned unless intStartIndex is below Count, so a
            ' start beyond the last index leaves destList unchanged.
            If intStartIndex <= .Count - 1 Then
                'Search list object that edit data need to add
                For i = intStartIndex To .Count - 1
                    ' The empty Add and Update cases fall through to record the index; every other
                    ' flag skips the entry.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' The index array grows by one per matching entry and stays Nothing until the
                    ' first match, which is why it is only read when iCurrent > 0.
                    ReDim Preserve intAry_Edit(iCurrent)
                    intAry_Edit(iCurrent) = i
                    iCurrent = iCurrent + 1
                Next

                'Convert edit data to list object
                If iCurrent > 0 Then
                    For Each item As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Source items with any other edit flag are skipped and use up no
                            ' target slot.
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Source items are paired with target slots in order: the nth
                                ' source item with NoEdit, Update or Add overwrites the nth Add or
                                ' Update entry found from intStartIndex onward.
                                If j >= iCurrent Then Exit For
                                ConvertItem(item, destList(intAry_Edit(j)), IsMonochrome)
                                j = j + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The count is the number of target entries overwritten, not the number of source items.
        Return j
    End Function

    ''' <summary>
    ''' Convert object
    ''' </summary>
    ''' <param name="source">Object to convert</param>
    ''' <param name="dest">Destination object (If Nothing, create new)</param>
    ''' <param name="IsMonochrome">Is monochrome machine or not</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo

        ' A Nothing source returns Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest
            ' A new setting object is always built here, so a reused dest has its TrackSetting
            ' replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' If the source has no counter, a reused dest keeps its existing TrackCounter.
            If Not source.TrackCounter Is Nothing Then

                ' The counter is rebuilt from scratch, so counts already on a reused dest are
                ' dropped, not merged.
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source counter list must be non-Nothing; an empty list yields an empty
                    ' target list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped, not copied, because the two formats use separate enum
            ' types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert object
    ''' </summary>
    ''' <param name="source">Object to convert</param>
    ''' <param name="dest">Destination object (If Nothing, create new)</param>
    ''' <param name="IsMonochrome">Is monochrome machine or not</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back in
        ' it as well as in the return value.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            ' source and its TrackSetting members are read without a Nothing check and must be
            ' set.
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
                ' On a colour machine, copy, print and print-send are "All" whenever colour
                ' printing is allowed, whatever the black setting. For example, ColorPrint.IsPrint
                ' = True with BwPrint.IsPrint = False gives "All". "BlackOnly" needs colour off
                ' and black on, and "Off" needs both off.
                If Not IsMonochrome Then
                    'Copy
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : ON
                        .EnableCopy2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : OFF    Blacke mode : ON
                        .EnableCopy2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : OFF
                        .EnableCopy2 = "All"
                    Else
                        'Color mode : OFF    Blacke mode : OFF
                        .EnableCopy2 = "Off"
                    End If

                    'Print and Send
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : ON
                        .EnablePrintSend2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : OFF    Blacke mode : ON
                        .EnablePrintSend2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : OFF
                        .EnablePrintSend2 = "All"
                    Else
                        'Color mode : OFF    Blacke mode : OFF
                        .EnablePrintSend2 = "Off"
                    End If


                    'Print
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : ON
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        'Color mode : OFF    Blacke mode : ON
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        'Color mode : ON     Blacke mode : OFF
                        .EnablePrint2 = "All"
                    Else
                        'Color mode : OFF    Blacke mode : OFF
                        .EnablePrint2 = "Off"
                    End If

                    'Send
                    If source.ColorSend.IsSend Then
                        'Color mode : ON
                        .EnableFaxSend2 = "All"
                        ' ColorSend.IsSend alone drives both fax send and scan, and neither is
                        ' ever set to "Off".
                        .EnableScan2 = "All"
                    Else
                        'Color mode : OFF
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    'Copy
                    .EnableCopy2 = "All"

                    'Print
                    .EnablePrint2 = "All"

                    'Print and Send
                    .EnablePrintSend2 = "All"

                    'Send
                    If source.ColorSend.IsSend Then
                        'Color mode : ON
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        'Color mode : OFF
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Custom patterns are always disabled, even on a destination passed in by the caller,
            ' since the source gives nothing to carry over.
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
    ''' Convert object
    ''' </summary>
    ''' <param name="source">Object to convert</param>
    ''' <param name="dest">Destination object (If Nothing, create new)</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        ' Because dest is ByRef, a caller passing a Nothing variable gets the new object in it
        ' too.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Convert object
    ''' </summary>
    ''' <param name="source">Object to convert</param>
    ''' <param name="dest">Destination object (If Nothing, create new)</param>
    ''' <returns>Converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        ' Because dest is ByRef, a caller passing a Nothing variable gets the new object in it
        ' too.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class
End Namespace
