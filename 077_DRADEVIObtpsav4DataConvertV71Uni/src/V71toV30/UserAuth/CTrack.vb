' Converts user-authentication track (department) data from the V71 object model into the V30
' model. CreateCollection builds a new V30 list, and MoveCollection writes converted items into
' existing V30 entries. Both go through ConvertItem, which builds the track setting with
' ConvertTrackSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. Every converter takes an optional destination: when it is Nothing a new
' object is created, otherwise the given object is filled in place and returned.
Option Explicit On 
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace V71toV30.UserAuth

    Public Class CTrack
#Region "track collection"
        ''' <summary>
        ''' Builds a fresh V30 list in the same order as sourceList, one ConvertItem result per
        ''' entry and none skipped. A Nothing entry makes ConvertItem return Nothing, and that value
        ''' is still passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection
            For Each info As SrcUserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(info, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites changed entries of destList in place and returns how many were written.
        ''' Example: with start 3 and destination flags Modified, None, Deleted at indexes 3 to 5,
        ''' the slots are {3, 5}. Source flags Appended, None, Modified, Deleted then fill slot 3
        ''' with the Appended item and slot 5 with the Modified item. The loop stops at the Deleted
        ''' item because both slots are taken, so the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i, intAddCount, intSourceIndex As Integer
            Dim ArrayDiff() As Integer = Nothing
            intAddCount = 0
            intSourceIndex = 0

            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex >= .Count Then
                    Return 0
                End If

                ' Records, in ascending order, each index from intStartIndex on whose V30 flag is
                ' Modified or Deleted. These indexes are the only positions the second loop may
                ' overwrite.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Modified, EEditFlag.Deleted
                            ReDim Preserve ArrayDiff(intAddCount)
                            ArrayDiff(intAddCount) = i
                            intAddCount = intAddCount + 1
                        Case Else
                    End Select
                Next
                If intAddCount > 0 Then

                    ' Source items flagged Appended, Modified or Deleted are matched to the
                    ' recorded slots in the order they are found. Items with any other flag use no
                    ' slot.
                    For Each info As SrcUserAuth.CTrackInfo In sourceList
                        Select Case info.EditFlag
                            Case SrcCommon.EEditFlag.Appended, SrcCommon.EEditFlag.Modified, SrcCommon.EEditFlag.Deleted
                                ' The check comes before the conversion, so no slot is written
                                ' twice. Qualifying source items beyond the number of slots are
                                ' dropped.
                                If intSourceIndex >= intAddCount Then Exit For
                                ' An existing entry is reused, so its TrackSetting is always
                                ' replaced with a new object. Its TrackCounter is replaced only
                                ' when the source carries one; otherwise the old counters stay.
                                ConvertItem(info, .Item(ArrayDiff(intSourceIndex)))
                                intSourceIndex = intSourceIndex + 1
                            Case Else
                        End Select
                    Next
                End If
            End With
            ' Equals the number of slots filled, from 0 up to intAddCount.
            Return intSourceIndex

        End Function
#End Region

        ''' <summary>
        ''' Returns Nothing for a Nothing source and leaves dest untouched in that case. Otherwise
        ''' it fills dest, or a new CTrackInfo when dest is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If
            With dest
                Dim i As Integer
                ' Passing Nothing makes ConvertTrackSetting allocate a new setting, so the result
                ' never shares the previous TrackSetting. source.TrackSetting must not be Nothing,
                ' because it is read without a check.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Each of the five counter lists is a new collection filled element by
                        ' element in source order. When the source has no TrackCounter, the
                        ' destination's counter data is left as it was.
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V71 edit flag is mapped to its V30 counterpart through the shared helper
                ' instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the V71 track setting field by field. It reads source and its TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit without null checks,
        ''' and writes into the matching sub-objects of dest, so those must all exist.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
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
                ' The string permissions decide IsPrint and replace the values copied above.
                ' Checks use String.Equals, so they are case-sensitive, and Nothing matches
                ' nothing. "All" on copy, print-send or print sets both colour and black-and-white
                ' printing. Failing that, any "BlackOnly" sets black-and-white only; otherwise
                ' both are off. Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives
                ' both True, because the "All" test runs first.
                With source.FunctionLimit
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

                    ' Colour sending is allowed only when fax send or scan is exactly "All";
                    ' "BlackOnly" or any other value turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the type and count into dest, creating dest when it is Nothing. Because dest is
        ''' ByRef, a caller's variable holding Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
