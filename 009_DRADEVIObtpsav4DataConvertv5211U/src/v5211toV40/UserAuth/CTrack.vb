' Converts user-auth tracking records from the V5211 data objects into the V40 data objects.
' CreateCollection builds a new V40 collection, and MoveCollection writes V5211 records over
' chosen slots of an existing V40 collection. Both pass each record through ConvertItem.
' ConvertItem hands the setting part to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every member is Shared and the class keeps no state,
' so calls can come in any order.
Option Strict On
Option Explicit On
Option Infer Off

Namespace v5211toV40.UserAuth
''' <summary>
''' user auth tracking class
''' </summary>
''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.function</remarks>
Public Class CTrack
    ''' <summary>
    ''' copy user auth tracking collection from sourceList
    ''' </summary>
    ''' <param name="sourceList">source data of copy to</param>
    ''' <returns>a new instance of user auth tracking collection </returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.CreateCollection(sourceList)</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V40 object for each item. A
            ' Nothing entry in sourceList becomes a Nothing entry here, so the destination keeps
            ' the same count and order as the source.
            destList.Add(ConvertItem(item, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' move data from sourceList to destList by edit flag from intStartIndex to end
    ''' </summary>
    ''' <param name="sourceList">source data of copy to</param>
    ''' <param name="destList">destination of copy to. it will be modified.</param>
    ''' <param name="intStartIndex">items before intStartIndex are fixed. intStartIndex is start copy index</param>
    ''' <returns>total new data item by edit flag</returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.MoveCollection(sourceList, ref destList, intStartIndex)</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection _
                                           , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection _
                                           , ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim Cnt As Integer = Nothing
        ' IndexList holds the destList positions that may be overwritten, in ascending order, and
        ' Cnt is how many it holds.
        Dim IndexList As Integer() = Nothing
        Cnt = 0
        Dim intTotalNoneExecptedData As Integer = 0
        ' Nothing moves and 0 is returned unless intStartIndex is below
        ' destList.Count, so a start beyond the last index leaves destList untouched.
        If intStartIndex <= destList.Count - 1 Then
            '1.get total none excepted data and find uid
            For i = intStartIndex To destList.Count - 1
                ' Only Appended and Modified rows reach the ReDim below, because their empty Case
                ' branches fall through the Select. Rows with any other flag skip to the next
                ' index and are never overwritten.
                Select Case destList(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' The array grows by one element per match, and Preserve keeps the indices already
                ' collected.
                ReDim Preserve IndexList(Cnt)
                IndexList(Cnt) = i
                Cnt = Cnt + 1
            Next i
            '2.copy value by uid to list
            If Cnt > 0 Then
                ' The Nth source item flagged Registered or Deleted is written into the Nth
                ' collected slot. For example, dest flags from the start index are Appended,
                ' Registered, Modified at indices 2, 3 and 4, so IndexList is {2,4}. With source
                ' flags Deleted, Appended, Registered, Registered, source items 0 and 2 fill slots
                ' 2 and 4. Item 3 then hits the Exit For, and the method returns 2.
                For Each item As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                    Select Case item.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered _
                           , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered _
                           , DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' This stops once every collected slot has been filled. Surplus
                            ' matching source items are ignored.
                            If intTotalNoneExecptedData >= Cnt Then Exit For
                            ' The existing destination object is updated in place, so other
                            ' references to it see the new values. Its EditFlag is also replaced
                            ' by the mapped source flag.
                            ConvertItem(item, destList(IndexList(intTotalNoneExecptedData)))
                            intTotalNoneExecptedData = intTotalNoneExecptedData + 1
                    End Select
                Next item
            End If
        End If
        ' The result is the number of slots overwritten. It is lower than Cnt when the source has
        ' fewer Registered or Deleted items than there are open slots.
        Return intTotalNoneExecptedData

    End Function

    ''' <summary>
    ''' Copy item
    ''' </summary>
    ''' <param name="source">source data of copy to</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object after copy data</returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.ConvertItem(source, dest)</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo _
                                       , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any given dest unchanged.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo
        Dim i As Integer
        With dest
            ' Passing Nothing makes ConvertTrackSetting return a new setting object, so any
            ' setting object dest already held is replaced, not updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest keeps whatever TrackCounter it already had. A
            ' reused dest therefore keeps its old counters.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each counter list is rebuilt from scratch with new converted entries in
                    ' source index order. Each source list must not be Nothing, or reading its
                    ' Count throws.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If
            ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag, not
            ' copied directly.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' copy item 
    ''' </summary>
    ''' <param name="source">source data of copy to</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object after copy data</returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.ConvertTrackSetting(source, dest)</remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a caller that passes a Nothing variable gets the new object
        ' stored in that variable. source is not checked, so a Nothing source throws on the first
        ' read.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The nested With blocks assume dest already holds ColorSend, BoxNumberLimit,
            ' ColorPrint and BwPrint objects. The IsSend value copied here is always replaced by
            ' the FunctionLimit rule further down.
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' All four limit fields are copied as they are, with no check between them.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With source.FunctionLimit
                ' String.Equals on a literal is an exact, case-sensitive match, and a Nothing
                ' field simply fails to match. "All" is tested before "BlackOnly". So if
                ' EnableCopy2 is "BlackOnly" and EnablePrint2 is "All", both color and
                ' black-and-white printing become True.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Color sending is True only when fax send or scan is exactly "All". A "BlackOnly"
                ' value here gives False, just like any other value.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

        End With


        Return dest

    End Function

    ''' <summary>
    ''' copy type counter item 
    ''' </summary>
    ''' <param name="source">source data of copy to</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object after copy data</returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.ConvertTypeCounter(source, dest)</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        ' As in ConvertTrackSetting, a Nothing dest variable receives the new object through
        ' ByRef, and a Nothing source throws.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' copy size counter item 
    ''' </summary>
    ''' <param name="source">source data of copy to</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object after copy data</returns>
    ''' <remarks>Usage UnityToUnity.v5211toV40.CTrack.ConvertSizeCounter(source, ref dest)</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
                                              , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        ' Only SizeCode and Count are copied. The same ByRef and Nothing-source behaviour as
        ' ConvertTypeCounter applies.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
