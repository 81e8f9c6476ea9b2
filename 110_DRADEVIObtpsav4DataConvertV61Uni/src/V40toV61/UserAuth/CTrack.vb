' Converts V40 user-auth track records into V61 track records. It can build a new V61 collection
' or overwrite chosen entries of an existing one. CreateCollection and MoveCollection both send
' each record through ConvertItem, which copies the track setting through ConvertTrackSetting and
' rebuilds each counter list through ConvertTypeCounter and ConvertSizeCounter. MoveCollection
' pairs source and destination entries by position after filtering both sides by edit flag, and
' returns how many it wrote. Function-limit values with no V40 counterpart are derived from the
' print and send flags, and both custom patterns are switched off.
Imports V40Common = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports V61Common = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports V61Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports V61UserAuth = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Namespace V40toV61.UserAuth

    ''' <summary>
    ''' トラック情報コレクション
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' パラメーター作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V40UserAuth.CTrackInfoCollection) As V61UserAuth.CTrackInfoCollection
            ' The result keeps the order of sourceList, and an empty sourceList gives an empty
            ' collection.
            Dim destList As New V61UserAuth.CTrackInfoCollection

            For Each sourceItem As V40UserAuth.CTrackInfo In sourceList
                ' No destination is passed, so ConvertItem creates a new V61 object for each item;
                ' a Nothing item yields Nothing, which is handed to Add as it is.
                destList.Add(ConvertItem(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' コレクション移動
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先参照渡し</param>
        ''' <param name="intStartIndex">コピー開始位置</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V40UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V61UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) _
                                              As Integer
            ' intIndexArray collects the destination positions that may be overwritten, and
            ' intSourceIndex counts written items while also pointing to the next free slot in
            ' intIndexArray.
            Dim intIndex As Integer
            Dim intIndexArray() As Integer = Nothing
            Dim intArrayCount As Integer = 0
            Dim intSourceIndex As Integer = 0

            With destList
                ' Only entries from intStartIndex onward are considered, and only when
                ' intStartIndex is at most Count - 1.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        ' Appended and Modified have empty case bodies, so they drop out of the
                        ' Select and reach the array append below; every other flag skips the
                        ' entry through Continue For.
                        Select Case .Item(intIndex).EditFlag
                            Case V61Common.CEnumDefine.EEditFlag.Appended
                            Case V61Common.CEnumDefine.EEditFlag.Modified

                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per match and stays Nothing when nothing
                        ' matches, which is why intArrayCount is checked before the array is read.
                        ReDim Preserve intIndexArray(intArrayCount)
                        intIndexArray(intArrayCount) = intIndex
                        intArrayCount = intArrayCount + 1
                    Next
                    ' With no eligible destination slots, no source item is converted and the
                    ' function returns 0.
                    If intArrayCount > 0 Then

                        ' Source entries flagged Registered, Appended or Modified fill the
                        ' collected slots in order. For example, with slots {3, 5} and source
                        ' flags Registered, another flag, Modified, Appended, the first item goes
                        ' to position 3, the third goes to 5, the fourth hits Exit For, and the
                        ' function returns 2.
                        For Each sourceItem As V40UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case V40Common.CEnumDefine.EEditFlag.Registered, V40Common.CEnumDefine.EEditFlag.Appended, V40Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every slot is used, the remaining source items are left
                                    ' unconverted.
                                    If intSourceIndex >= intArrayCount Then Exit For
                                    ' The existing V61 object held by the collection is passed as
                                    ' dest, so its fields are overwritten in place and the return
                                    ' value of ConvertItem is not needed.
                                    ConvertItem(sourceItem, .Item(intIndexArray(intSourceIndex)))
                                    intSourceIndex = intSourceIndex + 1
                                Case Else
                            End Select
                        Next

                    End If
                End If
            End With
            ' The result lies between 0 and the number of collected slots.
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' トラック情報コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V40UserAuth.CTrackInfo, Optional ByVal dest As V61UserAuth.CTrackInfo = Nothing) As V61UserAuth.CTrackInfo
            ' A Nothing source returns Nothing even when dest was supplied, and dest is then left
            ' untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New V61UserAuth.CTrackInfo()
            End If

            With dest
                ' No dest is passed to ConvertTrackSetting, so TrackSetting is always replaced by
                ' a new object, even on a reused destination.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting)
                ' When the source has no counter, the TrackCounter of a reused destination keeps
                ' its previous value.
                If source.TrackCounter IsNot Nothing Then
                    ' A fresh counter object is created, so the counter lists of a reused
                    ' destination are replaced rather than merged.
                    .TrackCounter = New V61Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0

                        ' 合計カウンタ
                        .TotalCounterList = New V61Parameter.CTypeCounterCollection()
                        ' Each counter list is rebuilt item by item in source order, and an empty
                        ' source list yields an empty destination list.
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter((source.TrackCounter.TotalCounterList(intIndex))))
                        Next

                        ' コピーカウンタ
                        .CopyCounterList = New V61Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter((source.TrackCounter.CopyCounterList(intIndex))))
                        Next

                        ' プリントカウンタ
                        .PrintCounterList = New V61Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter((source.TrackCounter.PrintCounterList(intIndex))))
                        Next

                        ' スキャン/FAXカウンタ
                        .ScanFaxCounterList = New V61Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter((source.TrackCounter.ScanFaxCounterList(intIndex))))
                        Next

                        ' 特殊カウンタ
                        .TotalSizeCounterList = New V61Parameter.CSizeCounterCollection()
                        ' Size counters hold a SizeCode instead of a CounterType, so they go
                        ' through ConvertSizeCounter.
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter((source.TrackCounter.TotalSizeCounterList(intIndex))))
                        Next

                    End With
                End If
                ' The V40 and V61 edit-flag enums are distinct types, so the flag is mapped
                ' through GetEditFlag instead of being assigned directly; this runs whether or not
                ' a counter was present.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラックセッティング情報コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As V40Parameter.CTrackSetting, Optional ByRef dest As V61Parameter.CTrackSetting = Nothing) As V61Parameter.CTrackSetting
            ' dest is ByRef, so a newly created object is also handed back through the argument as
            ' well as returned.
            If dest Is Nothing Then
                dest = New V61Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' 印刷総量制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' モノクロ
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' カラー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' BOX登録数制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' 機能制限
                With .FunctionLimit

                    'V40形式からV503へは変換できないため、デフォルトで設定する
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Colour printing alone is enough for "All", so the first and third
                        ' branches give the same result. For example, ColorPrint.IsPrint = True
                        ' with BwPrint.IsPrint = False gives "All", only black-and-white printing
                        ' alone gives "BlackOnly", and neither gives "Off".
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax and scan depend only on ColorSend.IsSend and never become "Off": they
                    ' are either "All" or "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With
                ' コピーユーザーパターン
                With .CopyCustomPattern
                    ' Both custom patterns are disabled whatever the source says, and their other
                    ' fields are not touched.
                    .IsEnable = False
                End With
                ' スキャンユーザーパターン
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' タイプカウンタ情報コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V40Parameter.CTypeCounter, Optional ByRef dest As V61Parameter.CTypeCounter = Nothing) As V61Parameter.CTypeCounter
            ' Copies CounterType and Count into dest, creating dest when none is given, and hands
            ' it back both through the ByRef argument and as the return value.
            If dest Is Nothing Then
                dest = New V61Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンタ情報コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns>コンバート先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V40Parameter.CSizeCounter, Optional ByRef dest As V61Parameter.CSizeCounter = Nothing) As V61Parameter.CSizeCounter
            ' Copies SizeCode and Count in the same way as ConvertTypeCounter, creating dest when
            ' none is given.
            If dest Is Nothing Then
                dest = New V61Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
