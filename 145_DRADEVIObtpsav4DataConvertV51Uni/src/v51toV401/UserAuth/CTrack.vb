' Converts V51 track records, with their settings and usage counters, into V401 track records.
' CreateCollection builds a new collection with one converted item per source item. MoveCollection
' instead writes converted source items over chosen slots of an existing destination collection.
' Both go through ConvertItem, which builds the track setting with ConvertTrackSetting and
' rebuilds each counter list with ConvertTypeCounter or ConvertSizeCounter. The color print,
' black-and-white print and color send permissions are derived from the source's function-limit
' strings rather than copied directly.
Imports V51DataObj = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V401DataObj = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace v51toV401.UserAuth

    ''' <summary>トラック情報のコレクションを変換するクラス</summary>
    Public Class CTrack
        ''' <summary>トラック情報コレクションの全てを変換する</summary>
        ''' <param name="sourceList">トラック情報コレクション：V50形式</param>
        ''' <returns>トラック情報コレクション：V401形式</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V51DataObj.Device.UserAuth.CTrackInfoCollection) As V401DataObj.Device.UserAuth.CTrackInfoCollection
            Dim ret As New V401DataObj.Device.UserAuth.CTrackInfoCollection

            For Each sourceData As V51DataObj.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new item. A Nothing source
                ' item yields Nothing from ConvertItem, and that is what gets added.
                ret.Add(ConvertItem(sourceData, Nothing))
            Next

            Return ret
        End Function

        ''' <summary>トラック情報コレクションの内容を置き換える</summary>
        ''' <param name="sourceList">トラック情報のコレクション：V50形式</param>
        ''' <param name="destList">トラック情報のコレクション：V401形式(NULL不可)</param>
        ''' <param name="intStartIndex">置き換え開始インデックス</param>
        ''' <returns>処理したアイテム数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V51DataObj.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V401DataObj.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim count As Integer = 0
            Dim destIndexList() As Integer = Nothing
            Dim index As Integer = 0
            Dim index2 As Integer = 0
            ' destList is edited in place: existing items are overwritten and none are added or
            ' removed. The return value counts the overwritten items.
            With destList
                ' Nothing is replaced when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' First pass: collect, in ascending order, each index from intStartIndex to
                    ' the end whose item is flagged Appended or Modified; these are the slots that
                    ' may be overwritten.
                    For count = intStartIndex To .Count - 1 Step +1
                        Select Case .Item(count).EditFlag
                            Case V401DataObj.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V401DataObj.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one element per match, so after the
                                ' loop index holds the number of slots found.
                                ReDim Preserve destIndexList(index)
                                destIndexList(index) = count
                                index += 1
                        End Select
                    Next count
                    If index > 0 Then
                        ' The n-th source entry flagged None, Added or Updated overwrites the n-th
                        ' collected slot. Source entries with any other flag consume no slot. Such
                        ' source entries beyond the collected slots are not moved.
                        For Each sourceData As V51DataObj.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceData.EditFlag
                                Case V51DataObj.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V51DataObj.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     V51DataObj.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: take destination items flagged NotRegistered,
                                    ' Appended, Deleted, Modified, Appended with intStartIndex 1,
                                    ' which gives slots 1, 3 and 4. If the source has four
                                    ' qualifying items, the first three fill those slots, the loop
                                    ' exits on the fourth, and 3 is returned.
                                    If index2 >= index Then Exit For
                                    ' ConvertItem fills the existing object, so the slot keeps the
                                    ' same item instance. If the source item has no TrackCounter,
                                    ' the slot keeps the counter it had.
                                    ConvertItem(sourceData, .Item(destIndexList(index2)))
                                    index2 += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is zero when no slot qualified or when intStartIndex was past the last
            ' index.
            Return index2
        End Function

        ''' <summary>トラック情報の変換</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertItem(ByVal source As V51DataObj.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As V401DataObj.Device.UserAuth.CTrackInfo) As V401DataObj.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' With no dest a new item is created; otherwise the caller's object is filled in and
            ' also returned.
            If dest Is Nothing Then dest = New V401DataObj.Device.UserAuth.CTrackInfo()

            With dest
                ' The setting is always replaced by a newly built object and never merged into
                ' dest's existing one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest's TrackCounter is left as it was.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New V401DataObj.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim index As Integer = 0
                        ' Each counter list is recreated and filled by index. The result therefore
                        ' holds new counter objects in source order and never shares the source's
                        ' items.
                        .TotalCounterList = New V401DataObj.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step +1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next
                        .CopyCounterList = New V401DataObj.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step +1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next
                        .PrintCounterList = New V401DataObj.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step +1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next
                        .ScanFaxCounterList = New V401DataObj.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step +1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        .TotalSizeCounterList = New V401DataObj.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step +1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two versions' enums by
                ' CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>トラック管理項目の変換</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As V51DataObj.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As V401DataObj.Device.UserAuth.Parameter.CTrackSetting) As V401DataObj.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets that variable set to
            ' the new object, and the object is also returned.
            If dest Is Nothing Then dest = New V401DataObj.Device.UserAuth.Parameter.CTrackSetting

            With dest
                ' source must not be Nothing, since its members are read directly.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The IsPrint and IsSend values copied in these blocks are overwritten afterwards
                ' by the function-limit rules.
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

                With source.FunctionLimit
                    ' Precedence: any "All" among copy, scan and print enables both color and
                    ' black-and-white printing. Otherwise any "BlackOnly" enables black-and-white
                    ' only, and otherwise both are off. Example: copy "BlackOnly" with print "All"
                    ' gives both True, because "All" is tested first. A Nothing value matches
                    ' neither string.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnableScan2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnableScan2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Color sending is on only when fax send or print send is "All"; a "BlackOnly"
                    ' value there leaves it off.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnablePrintSend2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function

        ''' <summary>種別カウンター情報の変換</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V51DataObj.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V401DataObj.Device.UserAuth.Parameter.CTypeCounter) As V401DataObj.Device.UserAuth.Parameter.CTypeCounter
            ' Creates dest when it is Nothing (the ByRef variable receives the new object), then
            ' copies counter type and count.
            If dest Is Nothing Then dest = New V401DataObj.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>用紙サイズカウンター情報の変換</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V51DataObj.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V401DataObj.Device.UserAuth.Parameter.CSizeCounter) As V401DataObj.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and count.
            If dest Is Nothing Then dest = New V401DataObj.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
