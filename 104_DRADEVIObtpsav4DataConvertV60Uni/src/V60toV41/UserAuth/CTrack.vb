' Converts user-authentication track records from the V60 data objects into their V41
' counterparts. CreateCollection builds a new V41 list item by item, while MoveCollection writes
' converted items into existing slots of a V41 list. Both go through ConvertItem, which passes the
' settings block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. All members are Shared and keep no state between calls. Values are mostly
' copied field by field, but the print and send switches are derived from the V60 function limits
' and the edit flag goes through a shared mapping helper.
Namespace V60toV41.UserAuth

    ''' <summary>
    ''' Track情報変換クラス
    ''' </summary>
    ''' <remarks>
    ''' CDATAConvertBaseをコピーしCDataへの依存部を削減
    ''' </remarks>
    Public Class CTrack

        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            Const tmpFuncName As String = "CreateCollection"

            Dim destList As New DataObjectV41.Device.UserAuth.CTrackInfoCollection

            ' The result has one entry per source item, in source order, and an empty source
            ' yields an empty list. Each entry is a new object because Nothing is passed as the
            ' destination.
            For Each sourceInfo As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(sourceInfo, Nothing))
            Next

            Return destList
        End Function


        ''' <summary>
        ''' コレクションの移送
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換先での開始位置</param>
        ''' <returns>変換数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Const tmpFuncName As String = "MoveCollection"

            Dim intLoop As Integer
            Dim intReplaceNo() As Integer = Nothing
            Dim intReplaceCount As Integer = 0
            Dim intConverted As Integer = 0

            With destList
                ' The scan runs only when intStartIndex is at or below the last index; with
                ' intStartIndex after Count - 1 nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Collects the destination indices that may be overwritten, scanning from
                    ' intStartIndex to the end.
                    For intLoop = intStartIndex To .Count - 1
                        Select Case .Item(intLoop).EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select

                        ' The empty Case bodies for Registered and Deleted fall through to here,
                        ' while every other flag skips the index. The array grows by one per
                        ' match, so intReplaceNo holds the usable indices in ascending order and
                        ' intReplaceCount is its length.
                        ReDim Preserve intReplaceNo(intReplaceCount)
                        intReplaceNo(intReplaceCount) = intLoop
                        intReplaceCount += 1
                    Next

                    ' Only Registered, Appended or Modified source items are used, and they fill
                    ' the collected slots in order. Conversion stops once every slot is used, so
                    ' extra source items are dropped and any unused slots keep their old content.
                    If intReplaceCount > 0 Then
                        For Each sourceInfo As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceInfo.EditFlag
                                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intConverted >= intReplaceCount Then
                                        Exit For
                                    End If
                                    ' Example: Count 5, intStartIndex 2, and flags at 2 to 4 of
                                    ' Registered, Appended and Deleted give slots {2, 4}. Three
                                    ' eligible source items then fill slots 2 and 4, the third is
                                    ' ignored, and 2 is returned. The return value is discarded
                                    ' because the item already held at that index is passed as
                                    ' dest.
                                    ConvertItem(sourceInfo, .Item(intReplaceNo(intConverted)))
                                    intConverted += 1
                            End Select

                        Next
                    End If
                End If
            End With

            ' The number of slots overwritten, which is at most the number of Registered or
            ' Deleted slots found.
            Return intConverted
        End Function

        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム（省略可能）</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
            Const tmpFuncName As String = "ConvertItem"
            Dim i As Integer


            ' 変換元がない場合、終了
            If source Is Nothing Then

                ' A missing source gives Nothing, and any supplied dest is left unchanged.
                Return Nothing
            End If

            ' 変換先が生成されていない場合、生成
            If dest Is Nothing Then

                ' dest is ByVal, so a newly created item reaches the caller only through the
                ' return value.
                dest = New DataObjectV41.Device.UserAuth.CTrackInfo
            End If

            ' TrackSetting is always replaced by a new object, because Nothing is passed instead
            ' of the existing dest.TrackSetting.
            With dest
                ' Track情報の変換
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' If the source has no counter block, dest.TrackCounter is not touched, so a
                ' reused dest keeps its previous counters. Otherwise a fresh counter block
                ' replaces it.
                If source.TrackCounter Is Nothing = False Then

                    ' Track情報の変換
                    .TrackCounter = New DataObjectV41.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0

                        ' TotalCounterListの変換
                        .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from empty with one converted
                        ' entry per source entry, in the same order. An empty source list gives an
                        ' empty destination list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' CopyCounterListの変換
                        .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PrintCounterListの変換
                        .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFaxCounterListの変換
                        .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounterListの変換
                        .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' EditFlag is mapped through the shared helper rather than assigned, because the
                ' V60 and V41 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' TrackSettingの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（省略可能）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            Const tmpFuncName As String = "ConvertTrackSetting"

            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing also receives
                ' the new instance in that variable.
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested settings objects such as TotalPrint are written into, not created, so
                ' they must already exist on dest.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' IsPrint here, and IsSend below, are overwritten by the FunctionLimit rules
                    ' further down, so these copied values never survive.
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

                '2009/09/07 For MFD V4.1 start
                With source.FunctionLimit
                    '[Print]On/Offの設定
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        'All
                        dest.ColorPrint.IsPrint = True
                        ' 'All' in any of the three copy or print fields wins over 'BlackOnly'
                        ' because it is tested first. For example, EnableCopy2 = "BlackOnly" with
                        ' EnablePrint2 = "All" sets both flags True. The comparisons are exact and
                        ' case-sensitive, and a field holding Nothing simply fails to match.
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        'Black
                        dest.ColorPrint.IsPrint = False
                        ' Reached only when no field is "All" but at least one is "BlackOnly":
                        ' black-and-white printing stays allowed and colour is turned off.
                        dest.BwPrint.IsPrint = True
                    Else
                        'None
                        dest.ColorPrint.IsPrint = False
                        ' Any other combination of values, including all fields being Nothing,
                        ' disables both kinds of printing.
                        dest.BwPrint.IsPrint = False
                    End If

                    '[Send]On/Offの設定
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        ' Sending is on only when fax send or scan is "All". "BlackOnly" in those
                        ' fields does not count and leaves IsSend False.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
                '2009/09/07 For MFD V4.1 end

            End With

            Return dest
        End Function

        ''' <summary>
        ''' TypeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（省略可能）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Const tmpFuncName As String = "ConvertTypeCounter"

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' Only CounterType and Count are carried over. dest is ByRef as in
                ' ConvertTrackSetting, though ConvertItem always passes Nothing and uses the
                ' return value.
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounterの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先（省略可能）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            Const tmpFuncName As String = "ConvertSizeCounter"

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                ' Only SizeCode and Count are carried over. The same ByRef and Nothing handling as
                ' ConvertTypeCounter applies.
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class


End Namespace
