' Converts track records from the V72 device data objects into their V512s counterparts.
' CreateCollection builds a fresh list by passing each source item through ConvertItem, while
' MoveCollection writes source items over existing destination items chosen by their edit flags.
' ConvertItem copies the track setting through ConvertTrackSetting and, when a counter is present,
' rebuilds its five counter lists through ConvertTypeCounter and ConvertSizeCounter. All methods
' are Shared and keep no state between calls.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV512s.Common
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports Dev = DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports Com = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports Param = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter


Namespace V72toV512s.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection) As Dev.UserAuth.CTrackInfoCollection
        Dim retList As New Dev.UserAuth.CTrackInfoCollection
        Dim item As Device.UserAuth.CTrackInfo

        For Each item In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new object; a Nothing source item
            ' adds Nothing to retList, and an empty sourceList yields an empty collection.
            retList.Add(ConvertItem(item, Nothing))
        Next

        Return retList
    End Function ' CreateCollection

    ''' <summary>
    ''' Returns how many destination items were overwritten. destList is never reassigned; its
    ''' existing items are changed in place.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CTrackInfoCollection, ByRef destList As Dev.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intFind As Integer
        Dim intPos As Integer = 0
        Dim intIndex As Integer = 0
        Dim aryIndex() As Integer = Nothing
        With destList
            ' Runs only when intStartIndex is at most Count - 1. Otherwise it returns 0 and
            ' destList is left untouched.
            If intStartIndex <= .Count - 1 Then
                ' Collects, in ascending order, the indices from intStartIndex onward whose edit
                ' flag is Appended or Registered. Example: five items, intStartIndex 1, flags
                ' Appended at 1 and 3, so aryIndex becomes {1, 3} and intPos 2.
                For intFind = intStartIndex To .Count - 1

                    Select Case CType(.Item(intFind).EditFlag, Com.EEditFlag)
                        Case Com.EEditFlag.Appended, Com.EEditFlag.Registered
                            ReDim Preserve aryIndex(intPos)
                            aryIndex(intPos) = intFind
                            intPos = intPos + 1
                    End Select
                Next
                ' With no matching slot the method returns 0 without reading sourceList.
                If (intPos > 0) Then
                    Dim srcItem As Device.UserAuth.CTrackInfo
                    ' Source items flagged Appended, Registered or Deleted are paired in order
                    ' with the collected slots; other source items are skipped and use no slot.
                    ' Example: three qualifying source items and slots {1, 3} fill indices 1 and
                    ' 3, then the loop exits and 2 is returned.
                    For Each srcItem In sourceList
                        Select Case CType(srcItem.EditFlag, Device.Common.CEnumDefine.EEditFlag)
                            Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intIndex >= intPos Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' returned reference is not needed.
                                ConvertItem(srcItem, .Item(aryIndex(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intIndex
    End Function ' MoveCollection

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new object when dest is
    ''' Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CTrackInfo, ByVal dest As Dev.UserAuth.CTrackInfo) As Dev.UserAuth.CTrackInfo
        If source Is Nothing Then
            ConvertItem = Nothing
            Return ConvertItem
        End If
        If dest Is Nothing Then
            dest = New Dev.UserAuth.CTrackInfo
        End If
        With dest
            ' A new setting object is always built here, replacing any setting dest already held.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter is left unchanged, so a reused
            ' dest keeps its old counter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New Dev.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim intIndex As Integer = 0
                    Dim intCnt As Integer

                    'totalcounterlist
                    .TotalCounterList = New Dev.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is created fresh just above, so reconverting into a reused dest
                    ' never duplicates entries; an empty source list gives intCnt -1 and the loop
                    ' body does not run.
                    intCnt = source.TrackCounter.TotalCounterList.Count - 1
                    For intIndex = 0 To intCnt
                        .TotalCounterList.Add(ConvertTypeCounter( _
                                      source.TrackCounter.TotalCounterList(intIndex), _
                                      Nothing))
                    Next

                    'copycounterlist
                    .CopyCounterList = New Dev.UserAuth.Parameter.CTypeCounterCollection
                    intCnt = source.TrackCounter.CopyCounterList.Count - 1
                    For intIndex = 0 To intCnt
                        .CopyCounterList.Add(ConvertTypeCounter( _
                                      source.TrackCounter.CopyCounterList(intIndex), _
                                      Nothing))
                    Next

                    'printcounterlist
                    .PrintCounterList = New Dev.UserAuth.Parameter.CTypeCounterCollection
                    intCnt = source.TrackCounter.PrintCounterList.Count - 1
                    For intIndex = 0 To intCnt
                        .PrintCounterList.Add(ConvertTypeCounter( _
                                      source.TrackCounter.PrintCounterList(intIndex), _
                                      Nothing))
                    Next

                    'scanfaxcounterlist
                    .ScanFaxCounterList = New Dev.UserAuth.Parameter.CTypeCounterCollection
                    intCnt = source.TrackCounter.ScanFaxCounterList.Count - 1
                    For intIndex = 0 To intCnt
                        .ScanFaxCounterList.Add(ConvertTypeCounter( _
                                      source.TrackCounter.ScanFaxCounterList(intIndex), _
                                      Nothing))
                    Next

                    'totalsizecounterlist
                    .TotalSizeCounterList = New Dev.UserAuth.Parameter.CSizeCounterCollection
                    intCnt = source.TrackCounter.TotalSizeCounterList.Count - 1
                    For intIndex = 0 To intCnt
                        .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                      source.TrackCounter.TotalSizeCounterList(intIndex), _
                                      Nothing))
                    Next
                End With
            End If
            ' The edit flag goes through CCommon.GetEditFlag because the source and destination
            ' flags are different enum types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function ' ConvertItem

    ''' <summary>
    ''' dest is ByRef, so a caller passing a Nothing variable receives the new object. source and
    ''' all its nested parts are read without checks, and dest's nested parts such as TotalPrint and
    ''' BwPrint are written into, not created.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As Device.UserAuth.Parameter.CTrackSetting, ByRef dest As Dev.UserAuth.Parameter.CTrackSetting) As Dev.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New Dev.UserAuth.Parameter.CTrackSetting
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
                ' IsPrint values copied here are overwritten by the FunctionLimit rules below.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            ' Overwritten below by the fax and scan rule.
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            ' "All" in any of the three print-related fields turns on both colour and
            ' black-and-white printing; failing that, "BlackOnly" in any of them allows
            ' black-and-white only; anything else turns both off. Example: EnableCopy2 "BlackOnly"
            ' and EnablePrint2 "All" gives both True, since "All" is checked first. The
            ' comparisons are case-sensitive, and a Nothing field matches neither word.
            With source.FunctionLimit
                'print
                If "All".Equals(.EnableCopy2) OrElse _
                    "All".Equals(.EnablePrintSend2) OrElse _
                    "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                    "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                    "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                'send
                If "All".Equals(.EnableFaxSend2) OrElse _
                    "All".Equals(.EnableScan2) Then
                    ' Colour send is on only when fax send or scan is exactly "All"; "BlackOnly"
                    ' or any other value turns it off.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With
        Return dest
    End Function ' ConvertTrackSetting

    ''' <summary>
    ''' Copies counter type and count into dest, creating it when Nothing; dest is ByRef, so the
    ''' caller's variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Dev.UserAuth.Parameter.CTypeCounter) As Dev.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then

            dest = New Dev.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function ' ConvertTypeCounter

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Dev.UserAuth.Parameter.CSizeCounter) As Dev.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then

            dest = New Dev.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function ' ConvertSizeCounter

End Class ' CTrack
End Namespace
