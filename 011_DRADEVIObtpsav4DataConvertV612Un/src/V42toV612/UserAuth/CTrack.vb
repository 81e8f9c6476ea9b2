' Converts user-authentication track records, which hold settings and usage counters, from the
' DataObjectV42 object model into the DataObjectV612 model. CreateCollection builds a new V612
' collection from every source item. MoveCollection instead overwrites existing destination
' entries flagged Appended or Modified, pairing them in order with qualifying source entries. Both
' route each record through ConvertItem, which hands the settings to ConvertTrackSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter. The monochrome flag is passed down only to
' ConvertTrackSetting, where it decides how the old print and send permissions become the new
' function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Namespace V42toV612.UserAuth
''' <summary>
''' Every member is Shared and no fields exist, so calls share no state and can be made in any
''' order.
''' </summary>
Public Class CTrack

    '******************************************************************************
    '   Collection変換関数
    '******************************************************************************
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        Dim returnValue As New DataObjectV612.Device.UserAuth.CTrackInfoCollection
        '----主処理-----------------------------------------------------------------
        For Each sourceItem As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new V612 item; a
            ' Nothing element in sourceList becomes a Nothing entry in the result.
            returnValue.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return returnValue
    End Function
    ''' <summary>
    ''' Returns how many destination entries were overwritten; the items inside destList are changed
    ''' in place and the list reference itself is never replaced.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean _
                                                    ) As Integer
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        Dim intIndex As Integer
        '--LOCAL
        Dim intChangeArray() As Integer = Nothing
        ' intChangeCount is the number of flagged destination indexes collected in intChangeArray.
        Dim intChangeCount As Integer = 0
        ' intChangeIndex is the next flagged slot to fill, and it is also the value returned.
        Dim intChangeIndex As Integer = 0
        '----主処理-----------------------------------------------------------------
        With destList
            ' Flagged entries are looked for only when intStartIndex is below .Count.
            ' Otherwise destList is left untouched and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Entries before intStartIndex are never examined, so they are never overwritten.
                For intIndex = intStartIndex To .Count - 1
                    Select Case .Item(intIndex).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per hit, and ReDim Preserve on the initial
                            ' Nothing array creates it. For example, with five entries, Appended
                            ' at 2, Modified at 4 and intStartIndex 1, the array ends as {2, 4}
                            ' with a count of 2.
                            ReDim Preserve intChangeArray(intChangeCount)
                            intChangeArray(intChangeCount) = intIndex
                            intChangeCount = intChangeCount + 1
                    End Select
                Next
                ' Without flagged slots the source list is not walked at all and 0 is returned.
                If intChangeCount > 0 Then
                    For Each sourceItem As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Only source items whose flag is Registered or Deleted are used, and
                            ' they are paired with the flagged slots in order. Continuing the
                            ' example with source flags Appended, Registered, Deleted, Registered:
                            ' source item 1 fills destination 2, source item 2 fills destination
                            ' 4, and the next Registered item hits the exit check.
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
                                ' Extra source items are ignored once every slot is filled. With
                                ' fewer qualifying source items, the remaining flagged slots keep
                                ' their old contents and the result is smaller than
                                ' intChangeCount.
                                If intChangeIndex >= intChangeCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value is not needed; its EditFlag is also replaced by the
                                ' one derived from the source.
                                ConvertItem(sourceItem, .Item(intChangeArray(intChangeIndex)), IsMonochrome)
                                intChangeIndex = intChangeIndex + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Equals the number of ConvertItem calls made.
        Return intChangeIndex
    End Function

    '******************************************************************************
    '   Item変換関数
    '******************************************************************************
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        '--LOCAL
        Dim localIndex As Integer

        ' A missing source returns Nothing without touching dest.
        If source Is Nothing Then Return Nothing
        ' dest is passed ByVal, so a newly allocated object reaches the caller only through the
        ' return value.
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo
        '----主処理-----------------------------------------------------------------
        With dest
            ' Passing Nothing means TrackSetting is always a fresh object, even when dest already
            ' had one; source.TrackSetting is read without a Nothing check.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
            ' When the source has no counter, whatever TrackCounter dest already holds is left as
            ' is.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object is used each time, so the lists are rebuilt rather than
                ' appended to an earlier conversion.
                .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    localIndex = 0
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is copied element by element in source order; the source lists
                    ' themselves are read without Nothing checks.
                    For localIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(localIndex), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For localIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(localIndex), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For localIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(localIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For localIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(localIndex), Nothing))
                    Next
                    ' Size counters use their own collection type and converter, keyed by SizeCode
                    ' instead of CounterType.
                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For localIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(localIndex), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated through Common.CCommon.GetEditFlag rather than copied
            ' directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    '******************************************************************************
    '   TrackSetting変換関数
    '******************************************************************************
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        '--LOCAL
        '----主処理-----------------------------------------------------------------
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so the caller's variable receives any new object. The nested groups used
        ' below, such as TotalPrint and FunctionLimit, are written into without being created, so
        ' they must already exist on dest.
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' Only the limit fields are copied for the total; print permission is handled per
            ' colour group.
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
                If Not IsMonochrome Then
                    ' Colour device mapping for copy, scan and print: colour and black-and-white
                    ' both allowed gives All, black-and-white only gives BlackOnly, colour only
                    ' gives All, and neither gives Off.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send depend only on ColorSend, so they are never Off: All
                    ' when colour send is allowed, otherwise BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device ColorPrint is ignored, and BwPrint.IsPrint alone sets
                    ' copy, print send and print to All or Off.
                    If source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Unlike the colour branch, scan here follows ColorSend together with fax
                    ' send, so it is All or BlackOnly, never Off.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            ' Custom patterns are always disabled whatever the source held.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function

    '******************************************************************************
    '   TypeCounter変換関数
    '******************************************************************************
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        '--LOCAL
        '----主処理-----------------------------------------------------------------
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and value one-to-one; source is read without a Nothing check.
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    '******************************************************************************
    '   SizeCounter変換関数
    '******************************************************************************
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        '----変数定義-----------------------------------------------------------------
        '--IN
        '--OUT
        '--LOCAL
        '----主処理-----------------------------------------------------------------
        If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count one-to-one, with the same allocation rule as
        ' ConvertTypeCounter.
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
