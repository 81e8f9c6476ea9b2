' Converts user-authentication track records, made of settings plus usage counters, from V51
' objects into V34 ones. CreateCollection builds a new list by running ConvertItem on each source
' item. MoveCollection reuses slots of an existing V34 list whose edit flag is Deleted or
' Modified, filling them in order from sources flagged Registered, Appended or Modified.
' ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter, rebuilding every counter list. ConvertTrackSetting
' also derives the V34 print and colour-send permissions from the V51 FunctionLimit strings.
Imports V51DA = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V34DA = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace v51toV34.UserAuth
Public Class CTrack
#Region " CreateCollection "
    ' ------------------------------------------------------------------------------------
    ' * Function: Public Shared Function CTrack.CreateCollection( _
    '                    ByVal sourceList As V51DA.Device.UserAuth.CTrackInfoCollection) _
    '                    As V34DA.Device.UserAuth.CTrackInfoCollection
    ' * Summary:       CTrackInfoCollectionの内容をコピーしたCTrackInfoCollectionを作成する
    ' * Parameters:    
    ' *     sourceList: CTrackInfoCollection
    ' * Return:         CTrackInfoCollectionのコピー
    ' ------------------------------------------------------------------------------------
    Public Shared Function CreateCollection( _
                           ByVal sourceList As V51DA.Device.UserAuth.CTrackInfoCollection _
                         ) As V34DA.Device.UserAuth.CTrackInfoCollection
        ' An empty source gives an empty list. A Nothing item makes ConvertItem return Nothing,
        ' which is added as is.
        Dim destList As New V34DA.Device.UserAuth.CTrackInfoCollection
        For Each itemSource As V51DA.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(CTrack.ConvertItem(itemSource, Nothing))
        Next
        Return destList
    End Function
#End Region

#Region " MoveCollection "
    ' ------------------------------------------------------------------------------------
    ' * Function: Public Shared Function CTrack.MoveCollection( _
    '                    ByVal sourceList As V51DA.Device.UserAuth.CTrackInfoCollection, _
    '                    ByRef destList As V34DA.Device.UserAuth.CTrackInfoCollection, _
    '                    ByVal intStartIndex As Integer) As Integer
    ' * Summary:       内容をCTrackInfoCollectionにコピーする
    ' * Parameters:    
    ' *     sourceList: 部門情報のコレクション
    ' *     destList: CTrackInfoCollection
    ' *     intStartIndex: 開始インデックス
    ' * Return:         コピーした件数
    ' ------------------------------------------------------------------------------------
    Public Shared Function MoveCollection( _
                           ByVal sourceList As V51DA.Device.UserAuth.CTrackInfoCollection, _
                           ByRef destList As V34DA.Device.UserAuth.CTrackInfoCollection, _
                           ByVal intStartIndex As Integer _
                         ) As Integer
        ' i has no initializer because VB starts it at 0; it is both the next slot to fill and the
        ' returned count.
        Dim i As Integer
        ' iCheckbox counts collected slots, and removeIndex holds their indexes in ascending
        ' order.
        Dim iCheckbox As Integer = 0
        Dim removeIndex() As Integer = Nothing
        Dim index As Integer=0

        With destList
            ' Slots are collected only while intStartIndex is at most the last index. Otherwise
            ' nothing is overwritten and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                For index = intStartIndex To .Count - 1
                    ' The empty Deleted and Modified arms leave the Select so that the index is
                    ' recorded; every other flag hits Continue For and is skipped.
                    Select Case .Item(index).EditFlag
                        Case V34DA.Device.Common.CEnumDefine.EEditFlag.Deleted	' 削除
                        Case V34DA.Device.Common.CEnumDefine.EEditFlag.Modified	' 変更
                        Case Else : Continue For
                    End Select
                    ReDim Preserve removeIndex(iCheckbox)
                    removeIndex(iCheckbox) = index
                    iCheckbox = iCheckbox + 1
                Next
                If iCheckbox > 0 Then
                    ' Example: flags from intStartIndex s are Deleted, Registered, Modified,
                    ' giving slots {s, s+2}. Sources are Registered, Deleted, Appended, Modified.
                    ' The first source fills s and the second is skipped. The third fills s+2, the
                    ' fourth triggers Exit For, and 2 is returned.
                    For Each objInfo As V51DA.Device.UserAuth.CTrackInfo In sourceList
                        Select Case objInfo.EditFlag
                            Case V51DA.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                V51DA.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                V51DA.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Such source items beyond iCheckbox slots are not moved. The slot
                                ' is overwritten in place, so its EditFlag is replaced by the one
                                ' derived from the source.
                                If i >= iCheckbox Then Exit For
                                ' ConvertItem's dest is ByVal, which suffices here because it
                                ' mutates the existing slot object rather than replacing it.
                                CTrack.ConvertItem(objInfo, destList.Item(removeIndex(i)))
                                i = i + 1
                                ' コピー済みデータをスキップさせる
                            Case Else 'DO NOTHING
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns 0 when no slot qualifies or intStartIndex is past the end.
        Return i
    End Function
#End Region

#Region " ConvertItem "
    ' ------------------------------------------------------------------------------------
    ' * Function: Public Shared Function CTrack.ConvertItem( _
    '                    ByVal source As V51DA.Device.UserAuth.CTrackInfo, _
    '                    ByVal dest As V34DA.Device.UserAuth.CTrackInfo _
    '                    ) As V34DA.Device.UserAuth.CTrackInfo
    ' * Summary:       引数のソースの内容を、引数のデスト（デストがNothingの場合は新規生成）
    ' *                にコピーする。
    ' * Parameters:    
    ' *     source: コピー元
    ' *     dest: コピー先
    ' * Return:         コピー先のCTrackInfo
    ' ------------------------------------------------------------------------------------
    Public Shared Function ConvertItem( _
                            ByVal source As V51DA.Device.UserAuth.CTrackInfo, _
                            ByVal dest As V34DA.Device.UserAuth.CTrackInfo _
                            ) As V34DA.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing and leaves any given dest untouched.
        If source Is Nothing = True Then
            Return Nothing
        End If

        ' dest is ByVal here, so a newly created entry reaches the caller only through the return
        ' value.
        If dest Is Nothing = True Then
            dest = New V34DA.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' TrackSetting is always replaced by a fresh object built from the source, never
            ' merged into the one dest already holds.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting(), Nothing)

            ' Without a source TrackCounter, dest keeps whatever TrackCounter it had; for example,
            ' an overwritten MoveCollection slot keeps its old counters.
            If source.TrackCounter Is Nothing = False Then
                .TrackCounter = New V34DA.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType()
                    Dim i As Integer = 0
                    
                    ' Each counter list is replaced by a new collection of converted copies in
                    ' source order. An empty source list gives an empty one, and each source list
                    ' must be non-Nothing since its Count is read.
                    .TotalCounterList = New V34DA.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                                source.TrackCounter.TotalCounterList(i), _
                                                Nothing))
                    Next i

                    .CopyCounterList = New V34DA.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.CopyCounterList(i), _
                                                Nothing))
                    Next i

                    .PrintCounterList = New V34DA.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.PrintCounterList(i), _
                                                Nothing))
                    Next i

                    .ScanFaxCounterList = New V34DA.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter( _
                                                source.TrackCounter.ScanFaxCounterList(i), _
                                                Nothing))
                    Next i

                    .TotalSizeCounterList = New V34DA.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                                    source.TrackCounter.TotalSizeCounterList(i), _
                                                    Nothing))
                    Next i
                End With
            End If
            ' Both are set whether or not counters were copied.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear()
        End With

        Return dest
    End Function
#End Region

#Region " ConvertTrackSetting "
    ''' <summary>
    ''' dest is ByRef and created when Nothing; ConvertItem always passes Nothing, so it receives a
    ''' new object.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V51DA.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As V34DA.Device.UserAuth.Parameter.CTrackSetting _
                                               ) As V34DA.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing = True Then
            dest = New V34DA.Device.UserAuth.Parameter.CTrackSetting
        End If

        ' Writes into dest's TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit objects
        ' without creating them, so these must already exist, as must the matching source objects.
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

            ' The IsPrint values copied here and ColorSend.IsSend below are overwritten by the
            ' FunctionLimit checks that follow, so the source's own flags never reach the result.
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' BoxNumberLimitはV3.3で追加した機能。
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' V50でFunctionLimitへ置き換え
            With source.FunctionLimit
                ' カラー印刷許可判定
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnableScan2) OrElse "All".Equals(.EnablePrint2) Then
                    ' カラー（ブラック＆カラー）の場合は、BWもカラーも許可
                    dest.ColorPrint.IsPrint = True
                    ' The "All" test runs first, so "All" in any of the three wins: EnableCopy2
                    ' "BlackOnly" with EnablePrint2 "All" gives both flags True. String.Equals is
                    ' ordinal and case-sensitive, and a Nothing value simply fails to match.
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnableScan2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    ' BWのみの場合は、カラー禁止フラグを立てる
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    ' 印刷は許可していない(Off)
                    dest.ColorPrint.IsPrint = False
                    ' Reached when none of the three is "All" or "BlackOnly", including when all
                    ' are Nothing.
                    dest.BwPrint.IsPrint = False
                End If

                ' カラー送信の許可判定
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnablePrintSend2) Then
                    ' Only EnableFaxSend2 and EnablePrintSend2 decide colour send, and "BlackOnly"
                    ' in them counts the same as any other non-"All" value.
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With
        End With

        Return dest
    End Function
#End Region

#Region " ConvertTypeCounter "
    ''' <summary>
    ''' Copies CounterType and Count into dest, creating it when Nothing; ConvertItem always passes
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V51DA.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V34DA.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As V34DA.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing = True Then
            dest = New V34DA.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region " ConvertSizeCounter "
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter for size counters: SizeCode and Count are copied one to
    ''' one into a new or given dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V51DA.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V34DA.Device.UserAuth.Parameter.CSizeCounter _
                                              ) As V34DA.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing = True Then
            dest = New V34DA.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
