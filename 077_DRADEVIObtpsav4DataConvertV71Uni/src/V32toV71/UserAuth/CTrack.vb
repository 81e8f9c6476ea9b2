' Converts user-authentication track records from V32 objects into V71 objects. CreateCollection
' builds a new list, and MoveCollection writes converted source items into destination entries
' that are already flagged as edited. Both go through ConvertItem, which hands the nested parts to
' ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. Each converter fills the dest it
' is given, or creates one when dest is Nothing. Edit flags are translated by CCommon.GetEditFlag.
Namespace V32toV71.UserAuth
Public Class CTrack

    ''' <summary>
    ''' Converts every source item in source order, whatever its EditFlag. A Nothing element makes
    ''' ConvertItem return Nothing, and that Nothing is passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
        Dim collection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection
        For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
            collection.Add(CTrack.ConvertItem(item, Nothing))
        Next
        Return collection
    End Function
    ''' <summary>
    ''' Works in two passes. The first pass collects the destination indexes, from intStartIndex on,
    ''' whose V71 flag is Modified or Deleted. The second pass overwrites those entries in place
    ''' with the edited source items. For example, with intStartIndex 2, dest items 2, 4 and 5
    ''' flagged Modified or Deleted and item 3 not, the slots are [2, 4, 5]. Four edited source
    ''' items then fill those slots with the first three, and the method returns 3.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' intIndexes holds the slot indexes and intIndex2 is the number of slots. intIndex counts
        ' the items written and is the return value.
        Dim intIndexes() As Integer = Nothing
        Dim intIndex2 As Integer = 0
        Dim intIndex As Integer = 0
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The array grows by one element per matching slot. It stays Nothing
                            ' when no slot matches, so the second pass is guarded by intIndex2 >
                            ' 0.
                            ReDim Preserve intIndexes(intIndex2)
                            intIndexes(intIndex2) = i
                            intIndex2 += 1
                    End Select
                Next
                If intIndex2 > 0 Then
                    For Each item As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The nth edited source item goes into the nth collected slot. Edited items
                                ' beyond the slots are not written. Unflagged source items take no slot.
                                If intIndex >= intIndex2 Then Exit For
                                ' The existing destination object is updated through ConvertItem.
                                ' The list itself is not replaced, even though destList is ByRef.
                                CTrack.ConvertItem(item, .Item(intIndexes(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intIndex
    End Function
    ''' <summary>
    ''' Returns Nothing for a Nothing source and leaves dest untouched. Otherwise it fills dest,
    ''' creating one when needed, and returns it. TrackSetting is always replaced by a freshly built
    ''' object. TrackCounter is replaced only when the source has one, and then each of its counter
    ''' lists is rebuilt from scratch.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
        ' intIndex is reused as the loop variable for each of the five counter lists.
        Dim intIndex As Integer = 0
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new object, so an existing dest's
            ' setting object is replaced rather than updated.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no TrackCounter, dest.TrackCounter keeps whatever it already
            ' held, or whatever the constructor set for a new dest.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndex = 0
                    ' Each list is new and is converted element by element in the same order. An
                    ' empty source list gives an empty list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next

                    ' Size counters use ConvertSizeCounter, which copies SizeCode rather than
                    ' CounterType.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next
                End With
            End If
            ' The V32 and V71 flags are different enum types, so the value is mapped rather than
            ' assigned.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V32toV71.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Expects a non-Nothing source, whose nested members are read without a check. Scalar fields
    ''' are copied. TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and
    ''' both custom patterns are written into the sub-objects dest already holds, so those must
    ''' exist on a new object. FunctionLimit strings are derived from the print and send flags
    ''' rather than copied.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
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
                ' When colour printing is on, copy, print-send and print all become "All",
                ' whatever the black-and-white flag says. When only black-and-white is on they
                ' become "BlackOnly", and when neither is on they become "Off". For example,
                ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
                ' "BlackOnly".
                If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                ' ColorSend alone decides fax send and scan: True gives "All" and False gives
                ' "BlackOnly". These two are never set to "Off".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With
            ' Both custom patterns are always disabled, since no source field feeds them.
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
    ''' Copies CounterType and Count into dest, creating dest when it is Nothing. Because dest is
    ''' ByRef, the caller's variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Copies SizeCode and Count into dest, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
