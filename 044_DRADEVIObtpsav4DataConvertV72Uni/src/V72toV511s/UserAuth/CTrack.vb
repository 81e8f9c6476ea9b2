' Converts user-authentication track records from the V72 data objects into the V511s data
' objects. CreateCollection builds a new V511s collection by converting every source entry.
' MoveCollection instead writes converted entries into existing V511s entries that are marked
' modified or deleted. Both go through ConvertItem, which copies the track setting with
' ConvertTrackSetting and rebuilds each counter list item by item with ConvertTypeCounter and
' ConvertSizeCounter. ConvertTrackSetting derives print and send permissions from the source's
' function-limit strings rather than copying them.
Namespace V72toV511s.UserAuth
Public Class CTrack

#Region "Method"

#Region "CreateCollection"
	' ********************************************************************************
	'  機能：コレクションの作成
	'  入力： [I] sourceList　　　　 : 変換元のコレクション
	'  戻値： 変換後のコレクション
	' ********************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
        Dim source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
        For Each source In sourceList
            dest = Nothing
            ' dest is passed by value and reset on each pass, so ConvertItem allocates a fresh
            ' V511s object for every entry. A Nothing source entry converts to Nothing and is
            ' still added, so positions stay aligned with the source.
            destList.Add(ConvertItem(source, dest))
        Next
        Return destList
    End Function
#End Region


#Region "MoveCollection"
    ''' <summary>
    ''' Overwrites existing V511s entries in place and returns how many were written. For example,
    ''' if dest entries 3 and 5 are Modified or Deleted and the sources are flagged [Registered,
    ''' other, Modified, Deleted], source 0 fills entry 3 and source 2 fills entry 5. The loop then
    ''' stops at source 3, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
        Dim intArrow() As Integer = Nothing
        Dim intArrowCount As Integer = 0
        Dim intSourceCount As Integer = 0
        ' Nothing is scanned unless intStartIndex is at or below the last index. With 5 entries, a
        ' start of 5 or more returns 0.
        If intStartIndex <= destList.Count - 1 Then
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The array grows by one element per qualifying index, so intArrow holds
                        ' exactly intArrowCount dest positions in ascending order.
                        ReDim Preserve intArrow(intArrowCount)
                        intArrow(intArrowCount) = i
                        intArrowCount += 1
                End Select
            Next i

            ' With no qualifying slots the source list is not walked at all, and 0 is returned.
            If intArrowCount > 0 Then
                For Each source In sourceList
                    Select Case source.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Each qualifying source takes its own recorded slot; sources left
                            ' over once the slots run out are not written.
                            If intSourceCount >= intArrowCount Then Exit For
                            ' The dest entry is not Nothing here, because its EditFlag was just
                            ' read. ConvertItem therefore updates that same object rather than
                            ' creating one, and its EditFlag is replaced by the source's mapped
                            ' flag.
                            ConvertItem(source, destList(intArrow(intSourceCount)))
                            intSourceCount += 1
                    End Select
                Next
            End If
        End If
        Return intSourceCount
    End Function
#End Region

#Region "ConvertItem"
    ' ********************************************************************************
    '  機能：データの変換
    '  入力： [I] source　　　　 : 変換元のオブジェクト
    '         [I] dest       　 : 変換先のオブジェクト
    '  戻値： 変換後のオブジェクト
    ' ********************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
        With dest
            ' TrackSetting is always replaced with a newly built object, even when dest already
            ' had one. ConvertTrackSetting reads source.TrackSetting and its sub-objects directly,
            ' so they must not be Nothing.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no counter, dest's TrackCounter is left as it was, so an entry
            ' updated through MoveCollection keeps its previous counters.
            If Not (source.TrackCounter Is Nothing) Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    ' Each of the five counter lists is rebuilt from scratch and converted item by
                    ' item in source order, so every V511s list matches its source list in length
                    ' and order.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The two versions use different EditFlag enums, so the flag goes through the shared
            ' GetEditFlag mapping instead of a direct copy.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "各プロパティ変換"
    ''' <summary>
    ''' Copies track identity, password and limits field by field into dest, creating dest when it
    ''' is Nothing; because dest is ByRef, a caller passing a variable receives the new object. The
    ''' TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members of dest are written
    ''' into, not created, so they must already exist.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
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
                ' The IsPrint values copied here, and ColorSend.IsSend below, are overwritten by
                ' the FunctionLimit derivation that follows, so only that derivation decides the
                ' final values.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            .ColorSend.IsSend = source.ColorSend.IsSend
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            Dim source2 As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

            ' Print permission takes the strongest level found across copy, print-send and print.
            ' Any "All" enables both colour and black-and-white; otherwise any "BlackOnly" enables
            ' black-and-white only; otherwise both are off. For example, EnableCopy2 "BlackOnly"
            ' with EnablePrint2 "All" gives both True. The comparison is case-sensitive, and a
            ' Nothing field matches neither value.
            If "All".Equals(source2.EnableCopy2) _
                OrElse "All".Equals(source2.EnablePrintSend2) _
                OrElse "All".Equals(source2.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(source2.EnableCopy2) _
                OrElse "BlackOnly".Equals(source2.EnablePrintSend2) _
                OrElse "BlackOnly".Equals(source2.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Colour send is on only when fax send or scan is "All"; "BlackOnly" or any other
            ' value turns it off.
            If "All".Equals(source2.EnableFaxSend2) _
                OrElse "All".Equals(source2.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
            source2 = Nothing

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. dest is created when it is Nothing and, being ByRef, is
    ''' handed back to the caller's variable as well as returned.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, carrying the size code instead of the
    ''' counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
