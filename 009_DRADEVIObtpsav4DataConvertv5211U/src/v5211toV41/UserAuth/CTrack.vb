' Converts user-authentication track data from the v5211 object model into the V41 object model.
' CreateCollection builds a fresh destination list, while MoveCollection writes converted items
' into entries already in a destination list. Both go through ConvertItem, which uses
' ConvertTrackSetting for the settings and ConvertTypeCounter or ConvertSizeCounter for each
' counter entry. The helper converters fill a given destination or create one when passed Nothing,
' and return the object they filled, while MoveCollection reads edit flags on both sides to decide
' which items pair up.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common

Namespace v5211toV41.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Each source item yields exactly one new destination item in the same order, because
        ''' ConvertItem is given Nothing as its target; a Nothing source item adds a Nothing entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' Collection
            Dim destCollection As CTrackInfoCollection = New CTrackInfoCollection()

            Dim source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo
            For Each source In sourceList
                destCollection.Add(ConvertItem(source, Nothing))
            Next

            Return destCollection
        End Function

        ''' <summary>
        ''' Pairs qualifying source items with qualifying destination slots in order, overwrites
        ''' those slots in place and returns how many were written. Example: start 2 with
        ''' destination flags Registered, other, Appended, Registered at indices 2 to 5 gives slots
        ''' 2, 4 and 5; four Registered, Appended or Deleted source items then fill those three
        ''' slots, the fourth ends the loop, and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Dest Flag
            Dim intDestFlagIndex As Integer
            ' Holds the writable destination indices in ascending order, growing by one element
            ' per match and staying Nothing when none match.
            Dim doSetDestFlag() As Integer = Nothing
            intDestFlagIndex = 0

            ' Source Index
            Dim intSourceIndex As Integer = 0

            Dim source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            With destList
                ' Nothing is written unless intStartIndex is at or before the last destination item.
                If intStartIndex <= .Count - 1 Then
                    ' Get Dest Index
                    For i = intStartIndex To .Count - 1
                        ' Only Registered or Appended destination entries become slots, and
                        ' entries before intStartIndex are never touched.
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                                ReDim Preserve doSetDestFlag(intDestFlagIndex)
                                doSetDestFlag(intDestFlagIndex) = i
                                intDestFlagIndex = intDestFlagIndex + 1
                        End Select
                    Next

                    ' With no slots the loop is skipped, so 0 is returned and the destination
                    ' stays unchanged.
                    If intDestFlagIndex > 0 Then
                        ' Insert Dest
                        For Each source In sourceList
                            ' Source items with any other edit flag are skipped without using a
                            ' slot, so the nth qualifying source item goes to the nth slot.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every slot is filled; leftover qualifying source
                                    ' items are neither converted nor counted.
                                    If intSourceIndex >= intDestFlagIndex Then Exit For
                                    ' Passing the existing entry makes ConvertItem update that
                                    ' object in place, so the list keeps its current references.
                                    ConvertItem(source, .Item(doSetDestFlag(intSourceIndex)))
                                    intSourceIndex = intSourceIndex + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' 結果設定
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when it is
        ''' Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' Check Argument
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If

            ' Dest
            Dim i As Integer
            With dest

                ' 固有項目

                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' TrackSetting is always replaced by a newly built object because Nothing is
                ' passed to ConvertTrackSetting, whereas TrackCounter is rebuilt only when the
                ' source has one; otherwise dest keeps whatever counter it already held.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each counter list is recreated rather than merged, so earlier entries in
                        ' dest are dropped and the result mirrors the source's order and count.
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' 共通項目(ここでは値の設定のみ行う)
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, name, password and limit fields directly, then derives the print
        ''' and colour-send flags from the source's function-limit strings. Because dest is ByRef, a
        ''' caller passing a Nothing variable also receives the new object through that variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            ' NULL チェック
            If dest Is Nothing Then
                dest = New CTrackSetting()
            End If

            ' The ColorSend.IsSend value copied from the source below is assigned again from
            ' FunctionLimit further down, so the returned flag follows EnableFaxSend2 and
            ' EnableScan2.
            With dest
                ' ----- 固有項目 -----
                ' トラックID
                .TrackID = source.TrackID
                ' トラックタイプ
                .TrackType = source.TrackType
                ' トラック名称
                .TrackName = source.TrackName
                ' トラック登録情報
                .TrackInfo = source.TrackInfo
                ' トラックパスワード設定：トラックパスワード有効/無効
                .EnableTrackPassword = source.EnableTrackPassword
                ' トラックパスワード設定：トラックパスワード
                .TrackPassword = source.TrackPassword
                ' カラー送信設定
                With .ColorSend
                    ' は、新規追加
                    .IsSend = source.ColorSend.IsSend
                End With
                ' ＢＯＸ登録数制限設定
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ' 機能制限設定(カラー、白黒制限情報)
                With source.FunctionLimit
                    ' カラー・白黒印刷設定
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                        ' カラー及び白黒印刷可
                        dest.ColorPrint.IsPrint = True
                        ' The checks are ordered so that "All" in either the copy or the print
                        ' setting wins over "BlackOnly"; EnableCopy2 "BlackOnly" with EnablePrint2
                        ' "All" still enables both colour and black-and-white printing.
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        ' 白黒印刷可
                        dest.ColorPrint.IsPrint = False
                        ' Reached only when neither value is "All" and at least one is
                        ' "BlackOnly"; the comparisons are exact and case-sensitive.
                        dest.BwPrint.IsPrint = True
                    Else
                        ' 全て不可
                        dest.ColorPrint.IsPrint = False
                        ' Any other value, including Nothing in every field, disables both kinds
                        ' of printing.
                        dest.BwPrint.IsPrint = False
                    End If

                    ' カラー送信設定
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        ' カラー送信可
                        dest.ColorSend.IsSend = True
                    Else
                        ' カラー送信不可
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With
            ' 変換後オブジェクトの返却
            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating it when it is Nothing; ByRef lets a
        ''' caller's Nothing variable receive the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' NULL チェック
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                ' 項目設定
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ' 変換後オブジェクトの返却
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by SizeCode instead of
        ''' CounterType.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' NULL チェック
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                ' 項目設定
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' 変換後オブジェクトの返却
            Return dest
        End Function

    End Class

End Namespace
