' Converts V401 user-auth track data (track settings, counters, edit flag and counter-clear flag)
' into the V67 object model. CreateCollection builds a new V67 collection by passing every source
' item through ConvertItem, which in turn calls ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. MoveCollection writes into an existing V67 collection
' instead: it picks destination slots by their V67 edit flag and overwrites them in place with
' converted source items. Every method is Shared, and no state is kept between calls.
Namespace V401toV67.UserAuth

    ''' <summary>
    ''' トラック初期化状態コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "全件チェック及び変換 メソッド"
        ''' <summary>
        ''' データ変換処理
        ''' </summary>
        ''' <param name="sourceList">入力元オブジェクト</param>
        ''' <returns>出力先オブジェクト</returns>
        ''' <remarks>データ変換を行います</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection
            ' The destination collection is always new, and every item in it is a fresh object
            ' because ConvertItem receives Nothing as its target.
            Dim destList As New DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection()

            For Each sourceItem As PSA.v4.DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source item, and that value is what
                ' gets added, so the two lists keep the same count and order.
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' コレクションデータ移送
        ''' </summary>
        ''' <param name="sourceList">移送元オブジェクト</param>
        ''' <param name="destList">移送先オブジェクト</param>
        ''' <param name="intStartIndex">移送を開始する位置</param>
        ''' <returns>移送したアイテムの数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As PSA.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' intItemIndex walks the destination, intEffectIndex stores the chosen destination
            ' positions, intEffectCount is how many there are, and intResultIndex counts the slots
            ' written so far, which is also the return value.
            Dim intItemIndex As Integer
            Dim intEffectCount As Integer = 0
            ' The array starts as Nothing and only gets allocated on the first match, so it is
            ' only read when intEffectCount is above zero.
            Dim intEffectIndex() As Integer = Nothing
            Dim intResultIndex As Integer = 0

            With destList
                ' When intStartIndex is not below Count, nothing is copied and 0 is returned.
                If intStartIndex < .Count Then

                    '更新対象データのインデックスを取り出し
                    For intItemIndex = intStartIndex To .Count - 1
                        ' Only destination items flagged Appended or Deleted in the V67 enum
                        ' become write targets; items with any other flag are never changed.
                        Select Case .Item(intItemIndex).EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve grows the array by one element for each match,
                                ' keeping the earlier positions, so the slots stay in ascending
                                ' index order.
                                ReDim Preserve intEffectIndex(intEffectCount)
                                intEffectIndex(intEffectCount) = intItemIndex
                                intEffectCount += 1
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intEffectIndex(intEffectCount)
                                intEffectIndex(intEffectCount) = intItemIndex
                                intEffectCount += 1
                        End Select
                    Next

                    '更新データコピー
                    If intEffectCount > 0 Then
                        ' Only source items flagged Complete, Update or Delete are used, in list
                        ' order. Once every slot is filled, the remaining items are not moved.
                        For Each sourceItem As PSA.v4.DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                            ' Source items are chosen by the V401 Registered, Modified or Deleted
                            ' flags, taken in list order, and matched one by one with the
                            ' collected destination slots.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' For example, if dest has 5 items, the start index is 2, and
                                    ' items 2 to 4 are flagged Appended, other, Deleted, the slots
                                    ' are {2, 4}. With three matching source items, the first two
                                    ' go to dest(2) and dest(4), and the third stops the loop
                                    ' here.
                                    If intResultIndex >= intEffectCount Then Exit For
                                    ' The existing destination object is passed as the target, so
                                    ' ConvertItem changes it in place and its return value is not
                                    ' needed. Its EditFlag is overwritten with the mapped source
                                    ' flag.
                                    ConvertItem(sourceItem, .Item(intEffectIndex(intResultIndex)))
                                    intResultIndex += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' The result is the smaller of the matching source count and the slot count, and it is
            ' 0 when no slot or no source item matched.
            Return intResultIndex

        End Function

#End Region

#Region "項目別チェック及び変換 メソッド"
        ''' <summary>
        ''' トラック情報クラス変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト(out)</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>変換元オブジェクトの内容を変換先オブジェクトへ変換します</remarks>
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.BT.PSA.v4.DataObjectV401.Device.UserAuth.CTrackInfo, _
                                    ByVal [dest] As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.CTrackInfo) As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.CTrackInfo
            ' A Nothing source gives Nothing, whether or not a destination was supplied, and the
            ' destination is left untouched.
            If [source] Is Nothing Then
                Return Nothing
            End If

            ' dest is passed ByVal, so a newly created object reaches the caller only through the
            ' return value. An object the caller supplied is changed in place.
            If [dest] Is Nothing Then
                [dest] = New DataObjectV67.Device.UserAuth.CTrackInfo()
            End If

            With [dest]
                ' TrackSetting is always replaced with a new object rather than filled into the
                ' existing one. source.TrackSetting must not be Nothing, because
                ' ConvertTrackSetting reads its members without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no TrackCounter, the destination's TrackCounter is left as
                ' it was. When a supplied object is reused, it keeps its old counters.
                If Not [source].TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV67.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim index As Integer = 0
                        ' Each counter list is rebuilt from scratch, keeping the source order. The
                        ' source lists must be non-Nothing whenever TrackCounter is present.
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(index), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(index), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(index), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter into a
                        ' CSizeCounterCollection, while the four lists above use
                        ' ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(index), Nothing))
                        Next
                    End With
                End If
                ' The V401 edit flag is mapped to its V67 value by CCommon.GetEditFlag rather than
                ' copied directly, since the two enums are different types.
                .EditFlag = PSA.v4.DataConvertV67.UnityToUnity.V401toV67.Common.CCommon.GetEditFlag([source].EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return [dest]
        End Function
#End Region

#Region "その他メソッド"
        ''' <summary>
        ''' トラックテーブル設定情報クラス変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト(out)/param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>変換元オブジェクトの内容を変換先オブジェクトへ変換します</remarks>
        Public Shared Function ConvertTrackSetting(ByVal [source] As DRADEVIO.BT.PSA.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                          ByRef dest As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting) _
                          As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef, so an object created here is also written back to the caller's
            ' variable. ConvertItem passes Nothing, so each call there gets a new setting object.
            If [dest] Is Nothing Then
                [dest] = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With [dest]
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The nested groups are filled through With blocks on the destination's own
                ' properties, so those sub-objects must already exist on a CTrackSetting.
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
                    ' The three print-related permissions become "All" whenever colour printing is
                    ' allowed, whatever the black-and-white flag says.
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

                    ' Fax send and scan only depend on ColorSend.IsSend. They are never set to
                    ' "Off": without colour sending they become "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' The copy and scan custom patterns have no V401 counterpart, so they are always
                ' turned off.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return [dest]
        End Function

        ''' <summary>
        ''' タイプ別カウンタ情報クラス変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト(out)/param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>変換元オブジェクトの内容を変換先オブジェクトへ変換します</remarks>
        Public Shared Function ConvertTypeCounter(ByVal [source] As DRADEVIO.BT.PSA.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                          ByRef dest As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) _
                          As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

            ' A supplied destination counter is reused and overwritten. Otherwise a new one is
            ' created, and because dest is ByRef it is also handed back through the argument.
            If [dest] Is Nothing Then
                [dest] = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With [dest]
                .CounterType = source.CounterType
                ' Only the counter type and its count are carried over. source must not be
                ' Nothing.
                .Count = source.Count
            End With

            Return [dest]
        End Function

        ''' <summary>
        ''' サイズ別カウンタ情報クラス変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト(out)/param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>変換元オブジェクトの内容を変換先オブジェクトへ変換します</remarks>
        Public Shared Function ConvertSizeCounter(ByVal [source] As DRADEVIO.BT.PSA.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                          ByRef dest As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) _
                          As DRADEVIO.BT.PSA.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter but keys the count by SizeCode. A supplied
            ' destination is overwritten, and a Nothing one is replaced with a new object.
            If [dest] Is Nothing Then
                [dest] = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With [dest]
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return [dest]
        End Function


#End Region

    End Class

End Namespace
