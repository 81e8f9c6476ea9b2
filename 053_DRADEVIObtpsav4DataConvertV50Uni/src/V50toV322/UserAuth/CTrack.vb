' Converts print track data from the V50 data objects into the matching V322 data objects.
' CreateCollection builds a new V322 collection by passing each V50 item through ConvertItem.
' MoveCollection instead overwrites existing V322 entries flagged Appended or Modified, pairing
' them in order with V50 items flagged Registered, Appended or Modified. ConvertItem copies the
' setting through ConvertTrackSetting and rebuilds every counter list through ConvertTypeCounter
' and ConvertSizeCounter. All methods are Shared and keep no state between calls.
Imports V50Const = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CDeviceConst
Imports V322Const = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CDeviceConst

Namespace V50toV322.UserAuth
    ''' <summary>
    ''' プリントトラックコレクションの変換を行う
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' プリントトラックコレクションの生成・コピーを行います
        ''' </summary>
        ''' <param name="sourceList">コピー元プリントトラックコレクション</param>
        ''' <returns>プリントトラックコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            ' A fresh collection is filled in source order, so an empty sourceList yields an empty
            ' collection.
            Dim collection As New DataObjectV322.Device.UserAuth.CTrackInfoCollection()

            For Each item As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a new destination object; a Nothing
                ' entry in sourceList is added as Nothing, because ConvertItem returns Nothing for
                ' it.
                collection.Add(CTrack.ConvertItem(item, Nothing))
            Next
            Return collection
        End Function
        ''' <summary>
        ''' プリントトラックコレクションの更新を行います
        ''' </summary>
        ''' <param name="sourceList">コピー元プリントトラックコレクション</param>
        ''' <param name="destList">コピー先プリントトラックコレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピー先の開始インデックス</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim startIndex As Integer
            Dim intTotalCnt As Integer = 0
            ' Holds the destList positions eligible to be overwritten, in ascending order; CntlDx
            ' counts how many of them have been filled so far.
            Dim intDestIndex() As Integer = Nothing
            Dim CntlDx As Integer = 0
            With destList
                ' When intStartIndex is past the last entry, including an empty destList, nothing
                ' is touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    'コピー先の作成
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination entries can receive data; every
                        ' other flag skips to the next position.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                                'Add
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Update
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per match and keeps earlier entries. Example:
                        ' from index 0, flags Registered, Appended, other, Modified give
                        ' intDestIndex = {1, 3} and intTotalCnt = 2.
                        ReDim Preserve intDestIndex(intTotalCnt)
                        intDestIndex(intTotalCnt) = i
                        intTotalCnt = intTotalCnt + 1
                    Next
                    If intTotalCnt > 0 Then
                        ' sourceList is always scanned from its first item, whatever intStartIndex
                        ' is.
                        For Each item As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every eligible destination slot has been filled, any
                                    ' remaining source items are ignored.
                                    If CntlDx >= intTotalCnt Then Exit For
                                    ' The existing destination object is updated in place and the
                                    ' return value is discarded. With {1, 3}, the first qualifying
                                    ' source item goes to position 1, the second to position 3,
                                    ' and a third ends the loop.
                                    ConvertItem(item, .Item(intDestIndex(CntlDx)))
                                    CntlDx = CntlDx + 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' The value returned is the number of entries overwritten, not a position in destList.
            startIndex = CntlDx
            Return startIndex
        End Function
        ''' <summary>
        ''' プリントトラックの変換を行います
        ''' </summary>
        ''' <param name="source">コピー元プリントトラック</param>
        ''' <param name="dest">コピー先プリントトラック</param>
        ''' <returns>コピー先プリントトラック</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                               ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo
            Dim index As Integer
            ' A Nothing source gives Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                ' Creating the object here lets CreateCollection pass Nothing, while
                ' MoveCollection passes an existing entry to overwrite.
                dest = New DataObjectV322.Device.UserAuth.CTrackInfo()
            End If

            With dest

                ' Passing Nothing always produces a new setting object, so any setting already on
                ' dest is replaced rather than updated; source.TrackSetting must not be Nothing,
                ' because its members are read directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, the destination's TrackCounter is left as it
                ' was.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so the old counts on a
                    ' reused dest are discarded rather than merged.
                    .TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        ' Each list is rebuilt in source order with newly created elements; an
                        ' empty source list gives an empty destination list.
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode
                        ' instead of CounterType.
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is translated by CCommon.GetEditFlag rather than copied as it
                ' stands.
                .EditFlag = UnityToUnity.V50toV322.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' プリントトラック設定の変換を行います
        ''' </summary>
        ''' <param name="source">コピー元プリントトラック設定</param>
        ''' <param name="dest">コピー先プリントトラック設定</param>
        ''' <returns>コピー先プリントトラック設定</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested groups TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit
                ' must already exist on dest and source, since their members are written and read
                ' without being created.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This IsPrint value, and the colour one below, are overwritten further down
                    ' by values derived from FunctionLimit.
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' are.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' The print permissions are derived from the function-limit strings, so the
                ' IsPrint and IsSend values copied above do not survive.
                With source.FunctionLimit
                    ' "All" in any one of copy, scan or print enables both colour and
                    ' black-and-white. Example: EnableCopy2 = "BlackOnly" and EnablePrint2 = "All"
                    ' takes this branch. A Nothing value never equals "All", so it counts as no
                    ' match.
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnableScan2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnableScan2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        ' Reached only when none of the three is "All" but at least one is
                        ' "BlackOnly".
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other combination, including all three Nothing, disables both kinds
                        ' of printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending depends only on fax send and print send; "BlackOnly" in
                    ' either gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnablePrintSend2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' 用紙別カウンタ情報の変換を行います
        ''' </summary>
        ''' <param name="source">コピー元用紙別カウンタ情報</param>
        ''' <param name="dest">コピー先用紙別カウンタ情報</param>
        ''' <returns>用紙別カウンタ情報</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' Creates a new counter when none is given; dest is ByRef, so the caller's variable
            ' receives it.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the type and the count are copied, so source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' サイズ別カウンタ情報の変換を行います
        ''' </summary>
        ''' <param name="source">コピー元サイズ別カウンタ情報</param>
        ''' <param name="dest">コピー先サイズ別カウンタ情報</param>
        ''' <returns>サイズ別カウンタ情報</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter; the new object is returned and also assigned
            ' through the ByRef dest.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Only the size code and the count are copied, so source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class
End Namespace
